Imports System.Reflection
Imports Microsoft.Win32

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the main form as the program does, on a fresh copy of the example drawing, behind the
''' licence check: the stored code is one that this machine refuses.
''' </summary>
Module Start
    Public sZeichnung As String
    Public lstMeldungen As New List(Of String)
    Private WithEvents tmrMeldung As Timer

    Function StarteForm(Optional Aendere As Action(Of XmlDocument) = Nothing) As SEKanten
        Dim oXml As New XmlDocument
        oXml.Load(Datei("Beispiel.dft"))
        If Aendere IsNot Nothing Then Aendere(oXml)
        sZeichnung = IO.Path.GetTempFileName()
        oXml.Save(sZeichnung)
        Environment.SetEnvironmentVariable("SOLIDEDGE_DOCUMENT", sZeichnung)
        ' As in a new process: the tables get their columns at the start.
        SEKantenSet.dtEdges = New DataTable
        SEKantenSet.dtFiltered = New DataTable
        SEKantenSet.bsEdges = New BindingSource
        Registry.CurrentUser.CreateSubKey(SEKantenSet.sAppReg).SetValue("LizenzID", "PC 1 2 3 4 5")
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        lstMeldungen.Clear()
        tmrMeldung = New Timer With {.Interval = 100, .Enabled = True}
        StarteForm = New SEKanten
        StarteForm.Show()
    End Function

    ' Message boxes would wait for a click: they are noted and closed.
    Private Sub tmrMeldung_Tick(sender As Object, e As EventArgs) Handles tmrMeldung.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.Modal Then
                lstMeldungen.Add(frm.Text)
                frm.Close()
            End If
        Next
    End Sub

    Sub Beende(frm As SEKanten)
        frm.Close()
        For Each frmLizenz In Application.OpenForms.OfType(Of WH_Lizenz).ToList()
            frmLizenz.Close()
        Next
        tmrMeldung.Enabled = False
    End Sub

    Function Datei(sName As String) As String
        Return IO.Path.Combine(Application.StartupPath, sName)
    End Function

    ' Calls a private member of the form, as its event would.
    Function Rufe(oZiel As Object, sName As String, ParamArray oArgs() As Object) As Object
        Return oZiel.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oZiel, oArgs)
    End Function

    ' The drawing as the stand-in last wrote it.
    Function Zeichnung() As XmlDocument
        Zeichnung = New XmlDocument
        Zeichnung.Load(sZeichnung)
    End Function
End Module
