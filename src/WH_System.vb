''' <summary>
''' Gates use of the program by machine identity. SystemCode reads hardware and time values, scales
''' each through Konvertiere and joins them into a space-separated code. PrüfeLizenz recomputes the
''' hardware values and compares them field by field with a license code through bTesteLizenz.
''' PrüfeDomain accepts a session by its user domain combined with iAppNum. iAppNum must be set
''' before either check runs. Two helpers toggle a file's read-only attribute.
''' </summary>
Module WH_System

    ''' <summary>
    ''' Fixed multiplier that scales every hardware value; it is also the divisor on the system side
    ''' of each comparison.
    ''' </summary>
    Public Const cAppNum As Integer = 97
    Public iAppNum As Integer


    ''' <summary>
    ''' Returns True only when the lower-cased user domain is listed below and iAppNum is one of
    ''' that domain's allowed numbers. An unknown domain or an exception leaves False. No return
    ''' type is declared, so the Boolean comes back as Object.
    ''' </summary>
    Function PrüfeDomain()
        Dim sDomain As String = Nothing
        PrüfeDomain = False
        Try
            sDomain = Environment.UserDomainName
            Select Case sDomain.ToLower.Substring(0, sDomain.Length)
                Case "wh_1", "wh_2", "wh_3", "wh_4", "wh_5", "wh_6"
                    PrüfeDomain = True
                Case "kampf"
                    If iAppNum = 23109 Or iAppNum = 23110 Then
                        PrüfeDomain = True
                    End If
                Case "quarivio"
                    If iAppNum = 21139 Or iAppNum = 22109 Then
                        PrüfeDomain = True
                    End If
                Case "zentrale"
                    If iAppNum = 22109 Or iAppNum = 22110 Then
                        PrüfeDomain = True
                    End If
                Case "lanrario", "selritra-at"
                    If iAppNum = 23104 Or iAppNum = 23109 Or iAppNum = 23110 Then
                        PrüfeDomain = True
                    End If
                Case "ralvebex"
                    If iAppNum = 20104 Then
                        PrüfeDomain = True
                    End If
                Case "rallelia"
                    Select Case iAppNum
                        Case 23086, 23087, 23089, 23090, 23093, 23104, 23109, 23110, 23139
                            PrüfeDomain = True
                    End Select
                Case "fenvelix"
                    If iAppNum = 20105 Or iAppNum = 20109 Or iAppNum = 20110 Or iAppNum = 21139 Then
                        PrüfeDomain = True
                    End If
                Case "talsanex-intl"
                    If iAppNum = 20104 Or iAppNum = 20109 Or iAppNum = 20110 Or iAppNum = 21139 Then
                        PrüfeDomain = True
                    End If
                Case "fenriza-corp"
                    If iAppNum = 20104 Or iAppNum = 20109 Or iAppNum = 20110 Or iAppNum = 21106 Then
                        PrüfeDomain = True
                    End If
                Case "lkw-zalvivia"
                    If iAppNum = 20109 Or iAppNum = 20110 Then
                        PrüfeDomain = True
                    End If
                Case "mellevio"
                    If iAppNum = 20109 Or iAppNum = 20110 Then
                        PrüfeDomain = True
                    End If
                Case "dat"
                    If iAppNum = 20109 Or iAppNum = 20110 Or iAppNum = 21174 Then
                        PrüfeDomain = True
                    End If
                Case "intranet"
                    If iAppNum = 23104 Or iAppNum = 23109 Or iAppNum = 23110 Then
                        PrüfeDomain = True
                    End If
                Case "elnero"
                    If iAppNum = 23109 Or iAppNum = 23110 Then
                        PrüfeDomain = True
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Prüfe Domain", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Returns True at once for computer names that start with the fixed prefix below. Otherwise
    ''' the code must have six space-separated fields. Fields 1 to 4 are checked against the
    ''' application number, the C: volume serial, the MAC address and the CPU-ID digit sum; fields 0
    ''' and 5 are not checked. Any exception is reported and yields False.
    ''' </summary>
    Public Function PrüfeLizenz(sLicCode As String) As Boolean
        Dim sLizenz() As String
        Dim sHDD As String, sMAC As String, sCPU As String
        Dim lAppUmrechnung As UInt64
        Dim bLiz(5) As Boolean

        PrüfeLizenz = False

        If Left(My.Computer.Name, 3) = "WH_" Then
            PrüfeLizenz = True
            Exit Function
        End If

        Try
            sHDD = Konvertiere(Convert.ToUInt64(LeseVolume("VolumeSerialNumber"), 16), cAppNum)
            sMAC = Konvertiere(Convert.ToUInt64(LeseMAC(), 16), cAppNum)
            ' Quersumme adds the hex digits of the processor ID, and the sum is multiplied by 97.
            ' Konvertiere then scales the result by cAppNum again.
            sCPU = Konvertiere(Convert.ToUInt64(Quersumme(LeseCPU()) * 97), cAppNum)
            Dim dAppFaktor As Double = cAppNum
            ' Computed as Double and rounded into the UInt64. For example, iAppNum 2 gives 2 * 97
            ' * 97 = 18818, which is written as hex "4982" for the comparison.
            lAppUmrechnung = iAppNum * dAppFaktor * dAppFaktor

            sLizenz = Split(sLicCode, " ")

            ' UBound 5 means exactly six fields; a code with more or fewer spaces is rejected.
            If UBound(sLizenz) <> 5 Then
                MessageBox.Show("Systemnummer entspricht nicht den notwendigen Vorgabewerten!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If

            bLiz(1) = bTesteLizenz(sLizenz(1), lAppUmrechnung.ToString("x"))
            bLiz(2) = bTesteLizenz(sLizenz(2), sHDD)
            bLiz(3) = bTesteLizenz(sLizenz(3), sMAC)
            bLiz(4) = bTesteLizenz(sLizenz(4), sCPU)
            PrüfeLizenz = bLiz(1) And bLiz(2) And bLiz(3) And bLiz(4)
        Catch ex As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Prüfe Lizenz", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Divides the license field by iAppNum and the system field by cAppNum. Each Double quotient
    ''' is rounded to a whole number when assigned to UInt64, and the test passes when the two
    ''' numbers are equal. Text that is not hex throws, and PrüfeLizenz catches it.
    ''' </summary>
    Public Function bTesteLizenz(sCode As String, sSystem As String) As Boolean
        Dim lCode As UInt64, lSys As UInt64

        bTesteLizenz = False

        lCode = Convert.ToUInt64(sCode, 16) / iAppNum
        lSys = Convert.ToUInt64(sSystem, 16) / cAppNum
        If Math.Abs(CInt(lCode - lSys)) < 1 Then
            bTesteLizenz = True
        End If
    End Function

    ''' <summary>
    ''' Yields six space-separated fields: the plain computer name, then the scaled C: volume
    ''' serial, current time, MAC address, C: free space and CPU-ID digit sum, each as 16 hex
    ''' digits. On failure a message is shown and an empty string is returned.
    ''' </summary>
    Function SystemCode() As String
        Dim sSysID As String
        Dim sVolume As String = Nothing, sCDate As String
        Dim sDomain As String = My.Computer.Name
        Dim sMAC As String = Nothing, sFree As String = Nothing, sCPU As String = Nothing

        Try
            SystemCode = ""

            '#### Ermittlung der Volume
            sVolume = LeseVolume("VolumeSerialNumber")
            sVolume = Konvertiere(Convert.ToUInt64(sVolume, 16), cAppNum)

            '#### Ermittlung des Aktuellen Datums
            sCDate = Format(Date.Now, "yyyyMMddHHmmss")
            ' The formatted time is a 14-digit decimal number, so it is parsed without base 16,
            ' unlike the serial and the MAC. FreeSpace below is likewise decimal.
            sCDate = Konvertiere(Convert.ToUInt64(sCDate), cAppNum)

            '#### Ermittlung der MAC-ID 
            sMAC = LeseMAC()
            sMAC = Konvertiere(Convert.ToUInt64(sMAC, 16), cAppNum)

            '#### Ermittlung des Freien Speichers
            sFree = LeseVolume("FreeSpace")
            sFree = Konvertiere(Convert.ToUInt64(sFree), cAppNum)

            '#### Ermittlung der CPU-ID
            sCPU = LeseCPU()
            sCPU = Konvertiere(Convert.ToUInt64(Quersumme(sCPU) * 97), cAppNum)

            sSysID = sDomain & " " & sVolume & " " & sCDate & " " & sMAC & " " & sFree & " " & sCPU
            SystemCode = sSysID
        Catch ex As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Ermittlung SysID Lizenz", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Scales a hex code by iAppNum / cAppNum through Konvertiere. The parameter hides the
    ''' module-level iAppNum, and the division gives a Double factor: a parameter of 194 yields a
    ''' factor of 2.
    ''' </summary>
    Public Function RechneCode(sCode As String, iAppNum As UInt16) As String
        Dim sRechnung As String

        sRechnung = ""
        sRechnung = Konvertiere(Convert.ToUInt64(sCode, 16), iAppNum / cAppNum)
        RechneCode = sRechnung
    End Function

    ''' <summary>
    ''' The UInt64 times Double product is evaluated as Double and rounded back to UInt64 on
    ''' assignment. It is then written as 16 lowercase hex digits with leading zeros: 10 with factor
    ''' 97 gives 970, returned as "00000000000003ca". A product beyond the UInt64 range throws
    ''' OverflowException.
    ''' </summary>
    Public Function Konvertiere(lInput As UInt64, dAppnum As Double) As String
        Dim sRechnung As String

        sRechnung = ""
        lInput = lInput * dAppnum
        sRechnung = lInput.ToString("x16")
        Konvertiere = sRechnung
    End Function

    ''' <summary>
    ''' Treats each character as one hex digit and adds their values, so "1A3" yields 1 + 10 + 3 =
    ''' 14. Empty input returns 0, and a non-hex character throws FormatException.
    ''' </summary>
    Public Function Quersumme(sInput As String) As UInt64
        Dim lQuer As UInt64 = 0, sZiffer As String = Nothing
        For iZaehler As Integer = 0 To Len(sInput) - 1
            sZiffer = sInput.Substring(iZaehler, 1)
            lQuer += Convert.ToUInt64(sZiffer, 16)
        Next
        Quersumme = lQuer
    End Function

    ''' <summary>
    ''' Reads one property from the first WMI instance. ElementAtOrDefault gives Nothing when there
    ''' is none, and the late-bound lookup then throws. LeseCPU and LeseBios follow the same
    ''' pattern.
    ''' </summary>
    Public Function LeseDomain(sWas As String) As String
        Dim oQuery As New System.Management.SelectQuery("win32_NTDomain")
        Dim oSearch As New System.Management.ManagementObjectSearcher(oQuery)
        Dim oItems As System.Management.ManagementObject

        LeseDomain = ""
        oItems = oSearch.Get().Cast(Of Object)().ElementAtOrDefault(0)
        LeseDomain = Trim(oItems(sWas))
    End Function

    Public Function LeseCPU() As String
        Dim oQuery As New System.Management.SelectQuery("win32_Processor")
        Dim oSearch As New System.Management.ManagementObjectSearcher(oQuery)
        Dim oItems As System.Management.ManagementObject

        LeseCPU = ""
        oItems = oSearch.Get().Cast(Of Object)().ElementAtOrDefault(0)
        LeseCPU = Trim(oItems("ProcessorID"))
    End Function

    Function LeseBios(sWas As String) As String
        Dim oSearch As New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_BIOS")
        Dim oItems As System.Management.ManagementObject

        LeseBios = ""
        oItems = oSearch.Get().Cast(Of Object)().ElementAtOrDefault(0)
        LeseBios = Trim(oItems(sWas))
    End Function

    ''' <summary>
    ''' Returns the requested property of the disk named "C:", trimmed. The result stays empty if no
    ''' such disk exists or if the query throws. VolumeSerialNumber is hex text and FreeSpace is
    ''' decimal, which matches how SystemCode parses them.
    ''' </summary>
    Public Function LeseVolume(sWas As String) As String
        Dim oQuery As New System.Management.SelectQuery("win32_LogicalDisk")
        Dim oSearch As New System.Management.ManagementObjectSearcher(oQuery)
        Dim oItem As System.Management.ManagementObject

        LeseVolume = ""
        Try
            For Each oItem In oSearch.Get()
                If oItem("Name") = "C:" Then
                    LeseVolume = Trim(oItem(sWas))
                    Exit For
                End If
            Next

        Catch ex As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Ermittlung LeseVolume", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Takes the first interface that is neither loopback nor tunnel. PhysicalAddress.ToString
    ''' gives hex digits without separators, which callers parse as base 16. The preset string is
    ''' returned when no interface qualifies.
    ''' </summary>
    Public Function LeseMAC() As String
        Dim sMAC As String = "00aa00bb00cc"
        Dim network As System.Net.NetworkInformation.NetworkInterface
        For Each network In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            'Lass alte Zwischenulösung Kompatibel
            If network.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso network.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Tunnel Then
                sMAC = Trim(network.GetPhysicalAddress().ToString())
                Exit For
            End If
            network = Nothing
        Next
        LeseMAC = sMAC
    End Function

    ''' <summary>
    ''' Returns the property of the first reported disk drive, or an empty string when there is
    ''' none.
    ''' </summary>
    Function LeseDisk(sWas As String) As String
        Dim oQuery As New System.Management.SelectQuery("win32_DiskDrive")
        Dim oDiskSearch As New System.Management.ManagementObjectSearcher(oQuery)
        Dim oItem As System.Management.ManagementObject

        LeseDisk = ""
        For Each oItem In oDiskSearch.Get()
            LeseDisk = Trim(oItem.GetPropertyValue(sWas))
            Exit For
        Next
    End Function

    ''' <summary>
    ''' Returns False when the file is missing or the change throws. Xor clears ReadOnly only
    ''' because the flag was just found set; a file that is already writable is left as is and
    ''' returns True.
    ''' </summary>
    Public Function RemoveWriteProtection(sFile As String) As Boolean
        Dim oFile As System.IO.FileInfo

        RemoveWriteProtection = True
        If System.IO.File.Exists(sFile) = False Then
            RemoveWriteProtection = False
            Exit Function
        End If

        oFile = New System.IO.FileInfo(sFile)
        Try
            If (oFile.Attributes And System.IO.FileAttributes.ReadOnly) <> 0 Then
                oFile.Attributes = oFile.Attributes Xor System.IO.FileAttributes.ReadOnly
            End If
        Catch
            RemoveWriteProtection = False
        End Try
        oFile = Nothing
    End Function

    ''' <summary>
    ''' Mirrors RemoveWriteProtection: Xor sets ReadOnly only after finding it clear.
    ''' </summary>
    Public Function SetWriteProtection(sFile As String) As Boolean
        Dim oFile As System.IO.FileInfo

        SetWriteProtection = True
        If System.IO.File.Exists(sFile) = False Then
            SetWriteProtection = False
            Exit Function
        End If

        oFile = New System.IO.FileInfo(sFile)
        Try
            If (oFile.Attributes And System.IO.FileAttributes.ReadOnly) = 0 Then
                oFile.Attributes = oFile.Attributes Xor System.IO.FileAttributes.ReadOnly
            End If
        Catch
            SetWriteProtection = False
        End Try
        oFile = Nothing
    End Function

End Module
