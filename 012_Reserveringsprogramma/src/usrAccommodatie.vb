' Option Compare Text makes every = string comparison in this file case-insensitive, including the
' column FieldName checks. The class is a grid that lists accommodations (all of them, or only
' those fetched as objects) next to a read-only editor, and both work through one
' AccommodatieBeheerController. Once the control is created, it registers as an observer of the
' accommodation list controller and loads the grid; each later notification reloads the grid and
' refreshes the editor. Lookup dictionaries for owners, channel identifiers and accommodation
' names feed the unbound columns and the custom display text.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Enums
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Extensions
Imports Garrofen.Utils
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils

Public Class usrAccommodatie
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)

    Public Sub New(isObject As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _isObject = isObject
        ' The editor below is given this same controller instance, so selection changes and
        ' deletes made here go through the object the editor was built on.
        _controller = New AccommodatieBeheerController()

        _control = New usrAccommodatieEditor(_controller) With {.IsReadOnly = True, .Dock = DockStyle.Fill}
        Panel1.Controls.Add(_control)
        ' The splitter orientation comes from the saved user setting.
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal


        Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' ToDictionary throws on duplicate keys. Only customers with KlantType 1 are kept
            ' here, so owners of any other type later show as deleted in the Eigenaar column.
            _eigenaren = unitOfWork.Klant.FindWhere(Function(k) k.KlantType.HasValue AndAlso k.KlantType.Value = 1 AndAlso k.IsDeleted = Nothing).ToDictionary(Function(e) e.ID, Function(e) e.Contactpersoon)
            ' Each accommodation may have at most one channel setting of type 1 (and, on the next
            ' line, of type 5), or ToDictionary throws. These maps are filled only here and are
            ' not reloaded when the list changes.
            _bookingcomIds = unitOfWork.AccommodatieChannelSetting.FindAll().Where(Function(c) c.ChannelType = 1).ToDictionary(Function(a) a.AccommodatieID, Function(a) a.ChannelAccommodatieIdentifier)
            _airbnbIds = unitOfWork.AccommodatieChannelSetting.FindAll().Where(Function(c) c.ChannelType = 5).ToDictionary(Function(a) a.AccommodatieID, Function(a) a.ChannelAccommodatieIdentifier)
        End Using
    End Sub

    Public Property AccommodatieControl As usrAccommodatieEditor
        Get
            Return _control
        End Get
        Set(value As usrAccommodatieEditor)
            _control = value
        End Set
    End Property

    ''' <summary>
    ''' Picks the list that matches the mode given to the constructor, then rebuilds the ID-to-name
    ''' map that the LinkedAccommodations display text needs.
    ''' </summary>
    Private Overloads Sub SetDatasource()
        If _isObject Then
            Me.SetDatasource(AccommodatieLijstController.InstanceGet.FetchAllOjects(), True)
        Else
            Me.SetDatasource(AccommodatieLijstController.InstanceGet.FetchAll(), True)
        End If

        ' This assumes the base SetDatasource stores the list as a BindingList(Of Accommodatie).
        ' Duplicate IDs in the list would make ToDictionary throw.
        _accommodaties = CType(Datasource, BindingList(Of Accommodatie)).ToDictionary(Function(a) a.ID, Function(a) a.Naam)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        ' The control registers as an observer before the first load, so any list change reaches
        ' UpdateView from then on.
        AccommodatieLijstController.InstanceGet.AddObserver(Me)
        SetDatasource()
    End Sub

    Public Overloads Sub UpdateView(ByVal observable As List(Of Accommodatie), ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs).UpdateView
        ' The whole grid is reloaded. The accommodation the editor is showing is then passed back
        ' to the controller so the editor shows that same accommodation again.
        SetDatasource()

        If _controller.GetObservableObject() IsNot Nothing Then
            _controller.SetAccommodatie(_controller.GetObservableObject(), False)
        End If
    End Sub

    Public Overrides Sub Delete()
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieVerwijderen, My.Resources.UIStrings.AccommodatieVerwijderenCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                ' The accommodation is re-read by ID before deleting. Any SqlException from the
                ' read or the delete is reported as the accommodation being in use, and the list
                ' stays as it was.
                _controller.Read(_controller.GetObservableObject().ID)
                _controller.Delete()
            Catch ex As SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieInGebruik, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

  ''' <summary>
  ''' CType throws if listObject is not an Accommodatie.
  ''' </summary>
  Public Overrides Sub OpenItem(ByVal listObject As Object)

        Dim id As Integer = CType(listObject, Accommodatie).ID

        ' If a form is already open for this ID, that form is brought forward and restored from
        ' minimized, and no second form is opened.
        For Each openForm As Form In My.Application.OpenForms
            Dim f = TryCast(openForm, frmAccommodatie)
            If f IsNot Nothing AndAlso f.Id = id Then
                f.BringToFront()
                f.Activate()
                If (f.WindowState = FormWindowState.Minimized) Then
                    f.WindowState = FormWindowState.Normal
                End If
                Return
            End If
        Next

        Dim frm As New frmAccommodatie(DirectCast(listObject, Accommodatie).IsObject)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        ' The new form is shown first and then loads the record by ID.
        frm.Read(id)
    End Sub


    Public Overrides Function GetName() As String
        ' The name differs per mode, ending in True or False, so the two kinds of list never share
        ' a name.
        Return "usrAccommodatie20230508" & _isObject.ToString
    End Function

    ''' <summary>
    ''' Columns not listed here fall to Case Else, where they are hidden and also removed from the
    ''' customization form. A new Accommodatie property therefore stays out of sight unless it gets
    ''' a case here. Select Case runs only the first matching case.
    ''' </summary>
    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)
        For Each col As GridColumn In layout
            Select Case col.FieldName
                Case "Naam"
                    col.VisibleIndex = 0
                    col.Caption = My.Resources.UIStrings.Naam
                Case "Slaapplaatsen"
                    col.VisibleIndex = 1
                    col.Caption = My.Resources.UIStrings.MaxPers
                Case "MinAantalPersonen"
                    col.VisibleIndex = 2
                    col.Caption = My.Resources.UIStrings.MinPers
                Case "HuisdierenToegestaan"
                    col.VisibleIndex = 3
                    col.Caption = My.Resources.UIStrings.Huisdieren
                Case "OnlineBeschikbaar"
                    col.VisibleIndex = 4
                    col.Caption = My.Resources.UIStrings.Online
                Case "PrijsPerPersoon"
                    col.VisibleIndex = 5
                    col.Caption = My.Resources.UIStrings.PrijsPP
                Case "Adres"
                    col.VisibleIndex = 6
                    col.Caption = My.Resources.UIStrings.Adres
                Case "Postcode"
                    col.VisibleIndex = 7
                    col.Caption = My.Resources.UIStrings.Postcode
                Case "Plaats"
                    col.VisibleIndex = 8
                    col.Caption = My.Resources.UIStrings.Plaats
                Case "VrijVeld1"
                    col.Caption = My.Resources.UIStrings.VrijVeld1
                Case "VrijVeld2"
                    col.Caption = My.Resources.UIStrings.VrijVeld2
                Case "VrijVeld3"
                    col.Caption = My.Resources.UIStrings.VrijVeld3
                Case "VrijVeld4"
                    col.Caption = My.Resources.UIStrings.VrijVeld4
                Case "VrijVeld5"
                    col.Caption = My.Resources.UIStrings.VrijVeld5
                Case "Eigenaar"
                    col.Visible = False
                    col.Caption = My.Resources.UIStrings.Eigenaar
                Case "LaatsteOvernachting"
                    col.Caption = "Laatste overnachting"
                Case "TorCode"
                    col.Caption = "Travelbase ID"
                Case "WebhotelierCode"
                    col.Caption = "Webhotelier code"
                Case "CubilisId"
                    col.Caption = "Channelmanager code"
                Case "LinkedAccommodations"
                    col.Caption = "Gekoppelde accommodatie Id's"
                Case "ID"
                    col.Visible = False
                Case "Code"
                    col.Visible = False
                Case "ATLCode"
                    col.Caption = "ATLeisure code"
                    col.Visible = False
                Case "HcontrolEmail"
                  col.Visible = False
                Case "HControlSendOn"
                  col.Visible = True
                Case "HControlReceivedOn"
                  col.Visible = True
                Case "IsMaster"
                  col.Visible = False
                Case "WebhotelierCode"
                    col.Visible = False
                Case "ICalCalendars"
                    col.Visible = False
                Case "Grootboekrekening"
                    col.Caption = My.Resources.UIStrings.Grootboekrekening
                ' Sorting and filtering use display text, which CustomColumnDisplayText sets to
                ' the group name, so rows group and filter by name rather than by object.
                Case "ReserveringGroep"
                    col.Visible = True
                    col.Caption = My.Resources.UIStrings.Groep
                    col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                    col.AppearanceCell.Options.UseTextOptions = True
                    col.SortMode = ColumnSortMode.DisplayText
                    col.FilterMode = ColumnFilterMode.DisplayText
                    col.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    col.OptionsFilter.FilterPopupMode = Columns.FilterPopupMode.CheckedList
                    col.OptionsFilter.FilterBySortField = DefaultBoolean.[True]
                    col.GroupInterval = ColumnGroupInterval.Value
                    col.FieldNameSortGroup = "ReserveringGroep"
                    col.Width = DrawingUtils.PixelsToScreen(150)
                Case "RecommendedSortOrder"
                    col.Visible = False
                Case Else
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next

        ' The unbound columns get their values from CustomUnboundColumnData. Their VisibleIndex
        ' values are 17*15+3 = 258, 259 and 260, which places them after all the bound columns.
        Dim ical = layout.AddField("Ical")
        ical.VisibleIndex = 17 * 15 + 3
        ical.Caption = "Ical"
        ical.ColumnEdit = New RepositoryItemTextEdit With {.ExportMode = ExportMode.Value}
        ical.FilterMode = ColumnFilterMode.Value
        ical.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
        ' Filtering is turned off for these computed string columns.
        ical.OptionsFilter.AllowFilter = False
        ical.UnboundType = UnboundColumnType.String
        ical.GroupInterval = ColumnGroupInterval.Value
        ical.Width = DrawingUtils.PixelsToScreen(120)

        Dim bookingcomId = layout.AddField("bookingcomid")
        bookingcomId.VisibleIndex = 17 * 15 + 4
        bookingcomId.Caption = "Booking.com ID"
        bookingcomId.ColumnEdit = New RepositoryItemTextEdit With {.ExportMode = ExportMode.Value}
        bookingcomId.FilterMode = ColumnFilterMode.Value
        bookingcomId.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
        bookingcomId.OptionsFilter.AllowFilter = False
        bookingcomId.UnboundType = UnboundColumnType.String
        bookingcomId.GroupInterval = ColumnGroupInterval.Value
        bookingcomId.Width = DrawingUtils.PixelsToScreen(120)

        Dim airbnbId = layout.AddField("airbnbid")
        airbnbId.VisibleIndex = 17 * 15 + 5
        airbnbId.Caption = "AirBnB ID"
        airbnbId.ColumnEdit = New RepositoryItemTextEdit With {.ExportMode = ExportMode.Value}
        airbnbId.FilterMode = ColumnFilterMode.Value
        airbnbId.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
        airbnbId.OptionsFilter.AllowFilter = False
        airbnbId.UnboundType = UnboundColumnType.String
        airbnbId.GroupInterval = ColumnGroupInterval.Value
        airbnbId.Width = DrawingUtils.PixelsToScreen(120)
    End Sub

    Public Overrides Sub CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs)
        If e.Column.FieldName = "Ical" Then
            ' The value is built from the user name in the online settings and the row's
            ' accommodation ID. It is computed for each cell as the grid asks for it.
            e.Value = String.Format("https://web.reservations.example/{0}/ical/{1}", OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Gebruikersnaam, DirectCast(e.Row, Accommodatie).ID)
        End If

        Dim bookingComId As String
        ' When the accommodation has no entry, e.Value is left unset and the cell stays empty. The
        ' airbnbid column below follows the same rule.
        If e.Column.FieldName = "bookingcomid" AndAlso _bookingcomIds.TryGetValue(DirectCast(e.Row, Accommodatie).ID, bookingComId) Then
            e.Value = bookingComId
        End If

        Dim aibnbId As String
        If e.Column.FieldName = "airbnbid" AndAlso _airbnbIds.TryGetValue(DirectCast(e.Row, Accommodatie).ID, aibnbId) Then
            e.Value = aibnbId
        End If
    End Sub

    Public Overrides Sub CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs)
        If (e.Column.FieldName = "ReserveringGroep") Then
            ' An empty group shows blank. Otherwise the group is read again from the bound list at
            ' ListSourceRowIndex, which assumes the grid's DataSource is still the BindingList(Of
            ' Accommodatie).
            If (DirectCast(e.Value, ReserveringGroep) Is Nothing) Then
                e.DisplayText = ""
            Else
                Dim reserveringGroep = DirectCast(GridControl1.DataSource, BindingList(Of Accommodatie))(e.ListSourceRowIndex).ReserveringGroep
                If Not reserveringGroep Is Nothing Then
                    e.DisplayText = reserveringGroep.Naam
                Else
                    e.DisplayText = ""
                End If
            End If
        End If

        ' Owner IDs of 0 or below keep their default text. A positive ID that is missing from
        ' _eigenaren (not loaded or filtered out) shows as deleted. For example, owner 7 shows its
        ' contact person only if customer 7 was a type-1 customer when the control was built.
        If e.Column.FieldName = "Eigenaar" AndAlso CInt(e.Value) > 0 Then
            If _eigenaren.ContainsKey(CInt(e.Value)) Then
                e.DisplayText = _eigenaren(CInt(e.Value))
            Else
                e.DisplayText = "* Verwijderd *"
            End If
        End If

        If e.Column.FieldName = "LinkedAccommodations" Then
            ' The value is a comma-separated list of IDs. Entries that don't parse, or whose ID is
            ' not in the current list, are dropped. For example, "12,x,40", where only 12 is known
            ' as "Zee", displays as "Zee".
            Dim linkedAccommodations = CStr(e.Value).Split(","c)
            Dim displayText As List(Of String) = New List(Of String)
            Dim accoId As Integer
            For Each a In linkedAccommodations
                If Integer.TryParse(a, accoId) AndAlso _accommodaties.ContainsKey(accoId) Then
                        displayText.Add(_accommodaties(accoId))
                End If
            Next

            e.DisplayText = String.Join(",", displayText)
        End If
    End Sub

    ''' <summary>
    ''' The selected row is pushed to the shared controller, so the editor follows the grid. Nothing
    ''' is pushed while _inViewUpdate is set or when no row is selected.
    ''' </summary>
    Public Overrides Sub ActiveRowChanged(listObject As Object)
        If Not _inViewUpdate AndAlso (listObject IsNot Nothing) Then
            _controller.SetAccommodatie(CType(listObject, Accommodatie), False)
        End If
    End Sub

    Private _inViewUpdate As Boolean = False
    Private _control As usrAccommodatieEditor
    Private _controller As AccommodatieBeheerController

    ''' <summary>
    ''' The first three maps are filled once, in the constructor. _accommodaties is rebuilt on every
    ''' SetDatasource.
    ''' </summary>
    Private _bookingcomIds As New Dictionary(Of Integer, String)
    Private _airbnbIds As New Dictionary(Of Integer, String)
    Private _eigenaren As New Dictionary(Of Integer, String)
    Private _accommodaties As New Dictionary(Of Integer, String)
    Private ReadOnly _isObject As Boolean
    Private varDisableNotify As Boolean

    ''' <summary>
    ''' Part of the observer interface. The flag is only stored here and is never read in this
    ''' class.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property
End Class
