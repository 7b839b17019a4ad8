' Shows customers or owners, depending on the KlantType passed in, in a server-mode grid, with a
' read-only editor in the side panel that follows the selected row. The constructor builds the
' controller and editor, subscribes this control to the shared list controller, and binds the
' query source. When the list changes, UpdateView refreshes that source and pushes the current
' customer back to the editor. Opening a row reuses an open frmKlant for that ID or creates a new
' one. Display-text handlers turn RTF memos into plain text and country IDs into cached names, and
' the "Code" column is sorted by numeric value.
Option Compare Text

Imports Garrofen.General
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraGrid.Views.Grid

Public Class usrKlant
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)

    ''' <summary>
    ''' Picks the query: KlantType.Klant lists customers, and every other value lists owners. It is
    ''' also part of the layout name.
    ''' </summary>
    Public ReadOnly _type As KlantType
    ''' <summary>
    ''' While this is True, ActiveRowChanged ignores selection changes, so the editor keeps its
    ''' current customer.
    ''' </summary>
    Private varInViewupdate As Boolean
    Private varControl As usrKlantEditor
    Private varController As Controllers.KlantBeheerController
    ''' <summary>
    ''' Created in the constructor, and created again in UpdateView if it is Nothing.
    ''' </summary>
    Private _GarrofenServerModeSource As GarrofenServerModeSource

    Public ReadOnly Property Controller As Controllers.KlantBeheerController
        Get
            Return varController
        End Get
    End Property

    Public ReadOnly Property KlantControl As usrKlantEditor
        Get
            Return varControl
        End Get
    End Property

    Public Sub New(ByVal type As KlantType, brievenButton As BarSubItem)

        _type = type

        ' This call is required by the designer.
        InitializeComponent()

        varController = New Controllers.KlantBeheerController
        ' The editor shares this control's controller, so each Controller.SetKlant call shows up
        ' in the panel.
        varControl = New usrKlantEditor(Controller, brievenButton)
        varControl.IsReadOnly = True
        varControl.Dock = DockStyle.Fill
        Panel1.Controls.Add(varControl)

        'Lijstencontroller abonneren
        Controllers.KlantLijstController.InstanceGet.AddObserver(Me)

        ' Any type other than Klant falls through to the owners query.
        Select Case _type
            Case KlantType.Klant
                _GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.Klanten)
            Case Else
                _GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.Eigenaren)
        End Select

        SetDatasource(_GarrofenServerModeSource, True)

        ' Restores the split orientation from the saved user settings.
        SplitContainer1.Horizontal = My.Settings.frmKlantNavHorizontal

    End Sub

    Public Overrides Function GetName() As String

        ' Including the type keeps customer and owner layouts apart, for example
        ' "usrKlantenKlant20230906".
        Return "usrKlanten" +  _type.ToString() + "20230906"

    End Function

    Private varDisableNotify As Boolean

    Public Overrides Sub LayoutUpgrade(sender As Object, e As LayoutUpgradeEventArgs)

        ' Custom sorting on Code, which routes through CustomColumnSort, is set only when there is
        ' no previous layout version. The Land filter settings below are reapplied on every
        ' upgrade.
        If String.IsNullOrWhiteSpace(e.PreviousVersion) Then

            GridView1.Columns("Code").SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom

        End If

        GridView1.Columns("Land").FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        GridView1.Columns("Land").OptionsFilter.FilterPopupMode = FilterPopupMode.CheckedList

    End Sub

    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)

        ' Each listed field gets a fixed position and a localized caption, and every other column
        ' is hidden.
        For Each col As GridColumn In layout

            Select Case col.FieldName
                Case "Code"

                    col.VisibleIndex = 0
                    col.Caption = My.Resources.UIStrings.Nummer

                Case "Contactpersoon"

                    col.VisibleIndex = 1
                    col.Caption = My.Resources.UIStrings.Contactpersoon

                Case "Adres"

                    col.VisibleIndex = 4
                    col.Caption = My.Resources.UIStrings.Adres

                Case "Postcode"

                    col.VisibleIndex = 6
                    col.Caption = My.Resources.UIStrings.Postcode

                Case "Woonplaats"

                    col.VisibleIndex = 7
                    col.Caption = My.Resources.UIStrings.Woonplaats

                Case "Land"

                    col.VisibleIndex = 8
                    ' Filtering on display text makes the checked list show the country names
                    ' produced in CustomColumnDisplayText, not the numeric IDs.
                    col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    col.OptionsFilter.PopupExcelFilterDefaultTab = ExcelFilterDefaultTab.Values
                    col.OptionsFilter.FilterPopupMode = FilterPopupMode.CheckedList
                    col.Caption = My.Resources.UIStrings.Land

                Case "TelefoonThuis"

                    col.VisibleIndex = 9
                    col.Caption = My.Resources.UIStrings.Telefoon

                Case "TelefoonMobiel"

                    col.VisibleIndex = 10
                    col.Caption = My.Resources.UIStrings.Mobiel

                Case "Fax"

                    col.VisibleIndex = 11
                    col.Caption = My.Resources.UIStrings.Fax

                Case "Email"

                    col.VisibleIndex = 12
                    col.Caption = My.Resources.UIStrings.Email

                Case "NaamRekeninghouder"

                    col.VisibleIndex = 13
                    col.Caption = My.Resources.UIStrings.Rekeninghouder

                Case "BankrekeningNummer"

                    col.VisibleIndex = 14
                    col.Caption = My.Resources.UIStrings.Rekeningnummer

                Case "Btwnr"

                    col.VisibleIndex = 15
                    col.Caption = My.Resources.UIStrings.BtwNummer

                Case "CreatedOn"
                    col.VisibleIndex = 15
                    col.Caption = My.Resources.UIStrings.Aanmaakdatum

                Case Else

                    col.Visible = False

            End Select

        Next

    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)

        ' Loads the full Klant through the list controller by the row's ID, and the shared
        ' controller then fills the editor.
        If Not varInViewupdate Then
            If Not listObject Is Nothing Then
                Dim item As QueryableKlantItem = listObject

                Controller.SetKlant(Controllers.KlantLijstController.GetById(item.ID))
            End If
        End If

    End Sub

    Public Overrides Sub Delete()

        ' Button2 makes "No" the default, so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeKlantWiltVerwijderen, My.Resources.UIStrings.KlantVerwijderen,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

            Try
                ' The current customer is read again by ID before deleting. Any exception from
                ' either call shows the "cannot delete" message instead of an error.
                Controller.Read(Controller.Klant.ID)
                Controller.Delete(False)

            Catch ex As Exception

                XtraMessageBox.Show(Me, My.Resources.UIStrings.UKuntDezeKlantNietVerwijderenOmdatDezeRese, My.Resources.UIStrings.KlantNietTeVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub

    Public Overloads Shared Sub OpenItem(id As Integer, asDialog As Boolean)

        Dim ID1 As Integer = id

        ' Check if form is already open.
        For Each form As Form In My.Application.OpenForms
            If TypeOf form Is frmKlant Then
                Dim klantForm As frmKlant = form
                If klantForm.Id = ID1 Then
                    klantForm.BringToFront()
                    klantForm.Activate()
                    Return
                End If
            End If
        Next

        Dim f = New reserveringsprogramma.frmKlant()
        f.Read(ID1)
        f.StartPosition = FormStartPosition.CenterParent
        ' A dialog blocks until the user closes it and is then closed explicitly. Otherwise the
        ' form opens modeless.
        If asDialog Then
            f.ShowDialog()
            f.Close()
        Else
            f.Show()
        End If

    End Sub

    Public Overrides Sub OpenItem(listObject As Object)

        ' Accepts either a grid item or a bare ID. In the second case listObject is converted
        ' implicitly to Integer.
        Dim item As QueryableKlantItem = TryCast(listObject, QueryableKlantItem)
        Dim id As Integer

        If Not item Is Nothing Then
            id = item.ID
        Else
            id = listObject
        End If

        OpenItem(id, False)

    End Sub

    Public Sub UpdateView(observable As List(Of Klant), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Klant), ViewUpdateArgs).UpdateView

        ' Refreshes the existing source, or creates one for the current type if there is none. It
        ' is then rebound in either case.
        If Not _GarrofenServerModeSource Is Nothing Then
            _GarrofenServerModeSource.Refresh()
        Else
            Select Case _type
                Case KlantType.Klant
                    _GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.Klanten)
                Case Else
                    _GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.Eigenaren)

            End Select
        End If

        SetDatasource(_GarrofenServerModeSource, True)

        ' Re-sets the controller's current customer so that the editor shows the data reloaded
        ' after the change.
        If Not Controller.GetObservableObject Is Nothing Then
            Controller.SetKlant(Controller.GetObservableObject)
        End If

    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Klant), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property

    Public Overrides Sub CustomColumnSort(sender As Object, e As CustomColumnSortEventArgs)

        If e.Column.FieldName = "Code" Then

            ' Both values must be numeric to be compared as integers, which puts "9" before "10"
            ' instead of after it as in text order. Any other pair falls back to the grid's
            ' default comparison.
            If IsNumeric(e.Value1) AndAlso IsNumeric(e.Value2) Then

                e.Result = CInt(e.Value1).CompareTo(CInt(e.Value2))
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps a country ID to its name. Entries stay for the life of the control, so each country is
    ''' looked up once.
    ''' </summary>
    Private landCache As New Dictionary(Of Integer, String)

    Public Overrides Sub CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)

        If e.ListSourceRowIndex >= 0 Then

            ' Skips rows the server-mode source has not loaded yet.
            If TypeOf e.Value Is NotLoadedObject Then
                Return
            End If

            ' Any exception, such as a failed conversion or lookup, is swallowed, and the cell
            ' keeps its default text.
            Try
                If e.Column.FieldName = "Memo" Then

                    ' Only values that begin with the RTF header are converted. Plain memo text is
                    ' shown as it is.
                    If e.Value Is Nothing OrElse String.IsNullOrWhiteSpace(CStr(e.Value)) OrElse Not e.Value.ToString().StartsWith("{\rtf1\") Then
                        Return
                    End If

                    Dim rtfDocument As String = e.Value.ToString()

                    ' RichEditDocumentServer parses the RTF so that only its plain text, trimmed,
                    ' is shown in the cell.
                    Using richEdit As RichEditDocumentServer = New RichEditDocumentServer()

                        richEdit.RtfText = rtfDocument

                        Dim plainTextDocument As String = richEdit.Text

                        e.DisplayText = plainTextDocument.Trim()

                    End Using

                ElseIf e.Column.FieldName = "Land" Then

                    Dim landId As Integer = CType(e.Value, Integer)

                    ' IDs of zero or less are neither looked up nor replaced, so those cells keep
                    ' the grid's default text.
                    If landId > 0 Then

                        If Not landCache.ContainsKey(landId) Then

                            Dim land As Land = Controllers.LandLijstController.FindByiD(CType(e.Value, Integer), Nothing)
                            landCache.Add(landId, land.Landnaam)

                        End If

                    End If

                    If landId > 0 Then

                        e.DisplayText = landCache(landId)
                    End If

                End If

            Catch ex As Exception

            End Try
        End If

    End Sub
End Class
