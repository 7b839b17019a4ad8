' Edits a single user record (Gebruiker) for GebruikerBeheerController and shows its rights as a
' checkbox tree. The controller calls UpdateView, which copies the model into the controls while
' varInViewUpdate is True, so the change handlers do not send those values straight back. Outside
' UpdateView, each handler forwards one edit to a matching Wijzig method on the controller. The
' rights tree has two layouts: a fixed V1 tree whose nodes are found by dotted label paths, and a
' V2 tree built from constants whose nodes are found by Tag. CheckEdit1 decides which layout
' FindNode and the change handler use. Option Compare Text makes every = and <> string comparison
' here case-insensitive, including the "Beheerder" checks and FindNode's label matching.
Option Compare Text

Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Compression
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraPivotGrid.Data
Imports DevExpress.XtraTreeList.Nodes

Public Class usrGebruikerEditor
    Implements IObserver(Of Garrofen.Data.Models.Gebruiker, ViewUpdateArgs)

    ''' <summary>
    ''' Assigned only by the constructor that takes a controller; every change handler and
    ''' UpdateView call it.
    ''' </summary>
    Private varController As GebruikerBeheerController
    ''' <summary>
    ''' Starts True so that events raised inside InitializeComponent do not reach the controller,
    ''' which is still Nothing at that point. The parameterless constructor clears it, and
    ''' UpdateView sets it again for the length of each update.
    ''' </summary>
    Dim varInViewUpdate As Boolean = True
    Private varIsReadOnly As Boolean

    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            ' Only True is passed on: setting the property back to False stores the flag but does
            ' not re-enable anything SetReadOnly changed.
            If value Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree. DevExpress editors become ReadOnly and stay enabled. The Gantt
    ''' viewer uses its own flag. A grid is disabled. Any other container first recurses into its
    ''' children and is then disabled itself. Remaining leaf controls are disabled.
    ''' </summary>
    Private Sub SetReadOnly(ctrl As System.Windows.Forms.Control)
        If TypeOf ctrl Is DevExpress.XtraEditors.BaseEdit Then
            CType(ctrl, DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf ctrl Is GanttViewerPerJaar Then
            CType(ctrl, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf ctrl Is DevExpress.XtraGrid.GridControl Then
            ctrl.Enabled = False
        ElseIf ctrl.Controls.Count > 0 Then
            For Each child As System.Windows.Forms.Control In ctrl.Controls
                SetReadOnly(child)
            Next
            ctrl.Enabled = False
        Else
            ctrl.Enabled = False
        End If
    End Sub

    Public Sub New()

        ' Dit aanroepen voor de designer.
        InitializeComponent()
        ' From here on the change handlers are live.
        varInViewUpdate = False
        ' Starting with an empty tree makes the first FillV1Nodes or FillV2Nodes call see
        ' Nodes.Count = 0, so it builds its layout.
        TreeRechten.ClearNodes()

        ' Voeg any initialisatiewerk toe na de InitializeComponent()-aanroep.
        Try
            ' Lists local profiles from the registry ProfileList subkeys and offers in cmbUsers
            ' only those whose ProfileImagePath lies under the same parent folder as the current
            ' user's profile. Any exception ends the scan quietly, and names added before it stay
            ' in the list.
            Dim key As Microsoft.Win32.RegistryKey
            key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(
                "SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProfileList")
            ' The last segment of the profile folder, for example "jan" from C:\Users\jan.
            Dim huidigeGebruikersnaam As String = System.IO.Path.GetFileNameWithoutExtension(
                System.Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
            ' Removes the user name from the profile path, so C:\Users\jan becomes C:\Users\ and
            ' serves as the filter prefix.
            Dim domein As String =
                Environment.GetFolderPath(System.Environment.SpecialFolder.UserProfile).Replace(
                huidigeGebruikersnaam, "")
            For Each subkeyName As String In key.GetSubKeyNames()
                Using subkey As Microsoft.Win32.RegistryKey = key.OpenSubKey(subkeyName)
                    Dim profileImagePath As String
                    profileImagePath = subkey.GetValue("ProfileImagePath")
                    Dim userName As String
                    ' GetFileNameWithoutExtension takes the last path segment and drops any text
                    ' after its last dot.
                    userName = System.IO.Path.GetFileNameWithoutExtension(profileImagePath)
                    ' For example, a profile under C:\Windows\... does not contain C:\Users\ and
                    ' is skipped.
                    If profileImagePath.Contains(domein) Then
                        Me.cmbUsers.Properties.Items.Add(userName)
                    End If
                End Using
            Next
        Catch ex As System.Exception
        End Try
        Me.LabelNaam.Text = My.Resources.UIStrings.Naam1
        Me.lblWachtwoord.Text = My.Resources.UIStrings.Wachtwoord1
        Me.chkWindowsAuthenticatie.Text = My.Resources.UIStrings.WindowsAuthenticatie
        Me.lblWindowsLoginNaam.Text = My.Resources.UIStrings.WindowsLoginnaam

        Me.LabelControl2.Text = Garrofen.Dto.Resources.ResourceStrings.ChangesWillBeAppliedOnRestart
        pad.Caption = Garrofen.Dto.Resources.ResourceStrings.Element
        Toegestaan.Caption = Garrofen.Dto.Resources.ResourceStrings.Visible
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor so every control is set up before this view
    ''' registers with the controller as an observer.
    ''' </summary>
    Public Sub New(controller As GebruikerBeheerController)
        Me.New()

        Me.varController = controller
        Me.varController.AddObserver(Me)
    End Sub

    ''' <summary>
    ''' Required by IObserver; this class never reads it.
    ''' </summary>
    Property DisableNotify As Boolean Implements IObserver(Of Garrofen.Data.Models.Gebruiker, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Pushes the Gebruiker into the controls. varInViewUpdate stays True until Finally, so no
    ''' assignment here calls back into the controller. Any exception ends the update early, but the
    ''' flag is still reset.
    ''' </summary>
    Public Sub UpdateView(observable As Garrofen.Data.Models.Gebruiker, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Garrofen.Data.Models.Gebruiker, ViewUpdateArgs).UpdateView
        varInViewUpdate = True
        Try
            ' Locks the built-in administrator record. cmbUsers and CheckEdit1 get their Enabled
            ' state again below, but nothing later in this method re-enables TreeRechten, txtNaam,
            ' chkWindowsAuthenticatie or chkRechtenStandaardaan.
            If observable.Naam = "Beheerder" Then
                Me.cmbUsers.Enabled = False
                Me.chkWindowsAuthenticatie.Enabled = False
                Me.TreeRechten.Enabled = False
                Me.txtNaam.Enabled = False
                Me.CheckEdit1.Enabled = False
                Me.chkRechtenStandaardaan.Enabled = False
            End If

            Me.txtNaam.EditValue = observable.Naam
            Me.cmbUsers.EditValue = observable.WindowsNaam
            ' The model holds the password encrypted; the box shows the decrypted text, and
            ' txtWachtwoord_EditValueChanged passes the box's EditValue to WijzigWachtwoord.
            Me.txtWachtwoord.EditValue = Cryptography.Decrypt(observable.Wachtwoord, Nothing)
            Me.chkWindowsAuthenticatie.Checked = observable.WindowsAuthenticatie
            Me.chkRechtenStandaardaan.Checked = observable.NieuweRechtenStandaardAan
            Me.txtGarrofenUsername.Text = observable.GarrofenAccountName
            ' Windows authentication and a password are mutually exclusive in the UI: only one of
            ' the two inputs is editable.
            If observable.WindowsAuthenticatie = True Then
                Me.txtWachtwoord.Enabled = False
                Me.cmbUsers.Enabled = True
            Else
                Me.cmbUsers.Enabled = False
                Me.txtWachtwoord.Enabled = True
            End If

            ' Saved before the tree may be rebuilt, collapsed or expanded, and restored near the
            ' end so the scroll position survives the update.
            Dim topVisibleNodeIndex As Integer = Me.TreeRechten.TopVisibleNodeIndex
            ' Must be set before FillV2Nodes or FillV1Nodes and the FindNode calls below, because
            ' FindNode reads CheckEdit1.Checked to choose Tag lookup or label-path lookup.
            Me.CheckEdit1.Checked = observable.IsV2
            If observable.IsV2 Then
                Me.GroupControl1.Visible = False
                Me.GroupControl2.Visible = False
                Me.TextEdit1.Visible = True
                Me.LabelControl3.Visible = True
                ' Rebuilds only if the tree is not already in the V2 layout, so repeated updates
                ' keep the existing nodes.
                FillV2Nodes()

                ' A V2 record with no Garrofen account name is shown as a role.
                If String.IsNullOrWhiteSpace(txtGarrofenUsername.EditValue) Then
                    Me.gpActie.Text = "Role"
                Else
                    Me.gpActie.Text = My.Resources.UIStrings.Gebruiker

                End If

                ' The account name, the V2 switch and the source picker depend on
                ' varController.NoChildren(). The V2 switch also stays locked for "Beheerder".
                Me.txtGarrofenUsername.Enabled = varController.NoChildren()

                Me.CheckEdit1.Enabled = varController.NoChildren AndAlso observable.Naam <> "Beheerder"
                Me.TextEdit1.Enabled = Not String.IsNullOrWhiteSpace(observable.GarrofenAccountName) OrElse varController.NoChildren()
            Else
                Me.gpActie.Text = My.Resources.UIStrings.Gebruiker
                Me.GroupControl1.Visible = True
                Me.GroupControl2.Visible = True
                Me.TextEdit1.Visible = False
                Me.LabelControl3.Visible = False
                Me.txtGarrofenUsername.Enabled = True
                Me.CheckEdit1.Enabled = observable.Naam <> "Beheerder"
                ' Rebuilds only if the tree is empty or still holds V2 (tagged) nodes.
                FillV1Nodes()

            End If

            ' Rights values are reloaded only for CRUD updates; other updates leave the checkboxes
            ' as they are.
            If viewUpdateArgs.IsCrudActie Then
                ' Expand or collapse only when a different record is shown, so repeated updates
                ' for the same record keep the user's expand state.
                If (Me.lastId <> varController.Gebruiker.ID) Then
                    Me.lastId = varController.GeBruiker.Id
                    If observable.IsV2 Then
                        Me.TreeRechten.CollapseAll()
                    Else
                        Me.TreeRechten.ExpandAll()
                    End If

                End If
                ' Resets every checkbox before stored rights are applied. V1 uses
                ' NieuweRechtenStandaardAan as the default and V2 always uses False. For example,
                ' a V1 user with NieuweRechtenStandaardAan True starts all-checked, and then each
                ' stored Recht overwrites its own node.
                CheckAllNodes(Me.TreeRechten.Nodes, observable.NieuweRechtenStandaardAan AndAlso observable.IsV2 = False)
                ' The check-all and uncheck-all buttons are hidden while rights come from another
                ' record.
                Me.SimpleButton1.Visible = observable.SourceRights Is Nothing
                Me.SimpleButton2.Visible = observable.SourceRights Is Nothing
                ' Batches the node changes below into a single redraw.
                Me.TreeRechten.BeginUpdate()
                Me.TreeRechten.BeginUnboundLoad()

                ' A V2 record with SourceRights shows the source record's rights from
                ' varController.SourceRights; otherwise its own Recht list is shown.
                If observable.IsV2 AndAlso observable.SourceRights IsNot Nothing Then
                    For Each recht In varController.SourceRights
                        ' Rights whose path has no node in the current tree are skipped.
                        Dim newNode = FindNode(recht.Pad)
                        If newNode IsNot Nothing Then
                            If observable.IsV2 Then
                                ' In V2, a right with no stored value counts as not allowed.
                                newNode.SetValue(1, recht.Toegestaan.GetValueOrDefault(False))
                            Else
                                newNode.SetValue(1, recht.Toegestaan.GetValueOrDefault(observable.NieuweRechtenStandaardAan))
                            End If
                        End If
                    Next
                Else
                    For Each recht In observable.Recht
                        Dim newNode = FindNode(recht.Pad)
                        If newNode IsNot Nothing Then
                            If observable.IsV2 Then
                                newNode.SetValue(1, recht.Toegestaan.GetValueOrDefault(False))
                            Else
                                ' In V1, a right with no stored value takes the record's
                                ' NieuweRechtenStandaardAan.
                                newNode.SetValue(1, recht.Toegestaan.GetValueOrDefault(observable.NieuweRechtenStandaardAan))

                            End If
                        End If
                    Next
                End If

                Me.TreeRechten.EndUnboundLoad()
                Me.TreeRechten.EndUpdate()
                ' Refills the source picker with other V2 records that have no account name and no
                ' SourceRights of their own, so the chosen source never takes its rights from yet
                ' another record. The entry whose ID equals observable.SourceRights is selected;
                ' if none matches, the selection is Nothing.
                Dim gebruiker As Garrofen.Data.Models.Gebruiker = Nothing
                Me.TextEdit1.Properties.Items.Clear()
                For Each user In GebruikerLijstController.InstanceGet.FetchAll
                    If user.ID <> observable.ID AndAlso user.SourceRights Is Nothing AndAlso user.IsV2 AndAlso String.IsNullOrWhiteSpace(user.GarrofenAccountName) Then
                        Me.TextEdit1.Properties.Items.Add(user)
                        If user.ID = observable.SourceRights Then
                            gebruiker = user
                        End If
                    End If
                Next
                Me.TextEdit1.EditValue = gebruiker
            End If
            ' The tree cannot be edited while rights are taken from another record.
            If observable.SourceRights IsNot Nothing Then

                Me.TreeRechten.OptionsBehavior.Editable = False
            Else
                Me.TreeRechten.OptionsBehavior.Editable = True
            End If
            Me.TreeRechten.TopVisibleNodeIndex = topVisibleNodeIndex

            ' Keeps the label column fixed so only the checkbox column can be edited.
            Me.TreeRechten.Columns(0).OptionsColumn.ReadOnly = True
        Catch ex As Exception
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds the V2 tree from the constant values of UserRightPathV2, in the order GetFields
    ''' returns them. Each key becomes a child of the nearest node added earlier whose Tag is a
    ''' prefix of the key; if there is none, it becomes a root. For example, keys "_X", "_X_Y", "_Z"
    ''' give root _X with child _X_Y: for "_Z" the walk climbs from _X_Y to _X to Nothing, so _Z
    ''' becomes a root.
    ''' </summary>
    Private Sub FillV2Nodes()

        ' The V2 layout is recognised by a Tag on the first node; V1 nodes carry no Tag.
        If treeRechten.Nodes.Count <= 0 OrElse treeRechten.Nodes(0).Tag Is Nothing Then
            TreeRechten.BeginUnboundLoad()
            Me.TreeRechten.ClearNodes()
            Dim paths = GetConstants(GetType(UserRightPathV2))
            Dim lastAdded As TreeListNode = Nothing

            For Each key In paths
                ' The shown label is the resource string for the key, or the key itself if there
                ' is no resource string.
                Dim text = Garrofen.Dto.Resources.ResourceStrings.ResourceManager.GetString(key)
                If String.IsNullOrWhiteSpace(text) Then
                    text = key
                End If
                If lastAdded IsNot Nothing Then
                    While lastAdded IsNot Nothing
                        ' StartsWith is a String method, so Option Compare Text does not apply
                        ' here; the comparison is case-sensitive.
                        If key.StartsWith(lastAdded.Tag) Then
                            ' The key passed to Add is only initial data; the label is set at the
                            ' end of this branch.
                            lastAdded = lastAdded.Nodes.Add(key)
                            ' Adds one child per payment method, tagged with the key followed by
                            ' the method ID, for example "_Payments_NewEdit" and ID 7 give
                            ' "_Payments_NewEdit7". The change handler sends this tag as the
                            ' right's path.
                            If key = "_Payments_NewEdit" Then
                                Dim payments = BetaalwijzeLijstController.InstanceGet.FetchAll()
                                For Each payment In payments
                                    Dim node = lastAdded.Nodes.Add(payment.Naam)
                                    node.SetValue(0, payment.Naam)
                                    node.SetValue(1, True)
                                    node.Tag = key & payment.ID.ToString
                                Next
                            End If


                            If key = "_Payments_Edit" Then
                                Dim payments = BetaalwijzeLijstController.InstanceGet.FetchAll()
                                For Each payment In payments
                                    Dim node = lastAdded.Nodes.Add(payment.Naam)
                                    node.SetValue(0, payment.Naam)
                                    node.SetValue(1, True)
                                    node.Tag = key & payment.ID.ToString
                                Next
                            End If

                            ' lastAdded now points at the key's own node, not at a payment child,
                            ' so the next key is prefix-checked against this key's tag.
                            lastAdded.SetValue(0, text)
                            lastAdded.SetValue(1, True)
                            lastAdded.Tag = key

                            Exit While
                        Else
                            ' Climbing past a root leaves lastAdded as Nothing, which makes the
                            ' key a new root below.
                            lastAdded = lastAdded.ParentNode
                        End If
                    End While
                End If
                If lastAdded Is Nothing Then
                    ' A parent of -1 appends the node at the top level.
                    lastAdded = Me.TreeRechten.AppendNode(New Object() {text, True}, -1)
                    lastAdded.Tag = key
                End If
            Next
            TreeRechten.EndUnboundLoad()
            TreeRechten.Columns(1).Caption = "Toegestaan"
            Me.TreeRechten.BestFitColumns()
        End If
    End Sub

    ''' <summary>
    ''' Collects the values of public static fields, including inherited ones (FlattenHierarchy),
    ''' that are compile-time constants. IsLiteral is True only for Const fields, and IsInitOnly
    ''' excludes ReadOnly fields.
    ''' </summary>
    Private Function GetConstants(ByVal type As System.Type) As List(Of String)
        Dim constants As New List(Of String)

        Dim fieldInfos As System.Reflection.FieldInfo() =
            type.GetFields(Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.FlattenHierarchy)

        For Each fi In fieldInfos
            If fi.IsLiteral And (Not fi.IsInitOnly) Then
                constants.Add(fi.GetValue(Nothing).ToString())
            End If
        Next

        Return constants
    End Function

    ''' <summary>
    ''' Builds the fixed V1 tree. The second AppendNode argument is the parent's node Id, which here
    ''' is the 0-based position in append order: Planbord is 0, Reserveringen is 1, and Reizigers is
    ''' the 19th node, so its children pass 18. Inserting or removing a node shifts every later
    ''' number.
    ''' </summary>
    Private Sub FillV1Nodes()
        ' The tree is rebuilt only when it is empty or still in the V2 layout, where the first
        ' node has a Tag.
        If treeRechten.Nodes.Count <= 0 OrElse treeRechten.Nodes(0).Tag IsNot Nothing Then
            TreeRechten.BeginUnboundLoad()
            TreeRechten.ClearNodes()
            TreeRechten.AppendNode(New Object() {"Planbord", True}, -1)
            TreeRechten.AppendNode(New Object() {"Reserveringen", True}, 0)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 1)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 1)
            TreeRechten.AppendNode(New Object() {"Standaard gedeblokkeerd", True}, 1)
            TreeRechten.AppendNode(New Object() {"Deblokkeren", True}, 1)
            TreeRechten.AppendNode(New Object() {"Vrijveld1", True}, 1)
            TreeRechten.AppendNode(New Object() {"Vrijveld2", True}, 1)

            TreeRechten.AppendNode(New Object() {"Vrijveld3", True}, 1)
            TreeRechten.AppendNode(New Object() {"Vrijveld4", True}, 1)
            TreeRechten.AppendNode(New Object() {"Vrijveld5", True}, 1)
            TreeRechten.AppendNode(New Object() {"GevondenVia", True}, 1)
            TreeRechten.AppendNode(New Object() {"Betalingen", True}, 1)
            TreeRechten.AppendNode(New Object() {"Blokkering", True}, 1)
            TreeRechten.AppendNode(New Object() {"Datum", True}, 1)
            TreeRechten.AppendNode(New Object() {"Factuurdatum", True}, 1)
            TreeRechten.AppendNode(New Object() {"Bevestigingdatum", True}, 1)

            TreeRechten.AppendNode(New Object() {"Auditing", True}, 1)

            TreeRechten.AppendNode(New Object() {"Reizigers", True}, 1)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 18)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 18)

            TreeRechten.AppendNode(New Object() {"Reservering", True}, 1)
            TreeRechten.AppendNode(New Object() {"Bevestiging", True}, 1)
            TreeRechten.AppendNode(New Object() {"Factuur", True}, 1)
            TreeRechten.AppendNode(New Object() {"Annulering", True}, 1)

            TreeRechten.AppendNode(New Object() {"In verleden muteren", True}, 1)
            TreeRechten.AppendNode(New Object() {"Prijzen vrijgeven", True}, 1)

            TreeRechten.AppendNode(New Object() {"Klanten", True}, 0)
            TreeRechten.AppendNode(New Object() {"Analyse", True}, 0)
            TreeRechten.AppendNode(New Object() {"Accommodaties Schuiven", True}, 0)
            TreeRechten.AppendNode(New Object() {"Kleur aanpassen", True}, 0)
            ' Rapportage is node 31, the parent of the report groups below.
            TreeRechten.AppendNode(New Object() {"Rapportage", True}, -1)
            TreeRechten.AppendNode(New Object() {"Klanten", True}, 31)
            TreeRechten.AppendNode(New Object() {"Adressenlijst", True}, 32)
            TreeRechten.AppendNode(New Object() {"Aankomstlijst klanten", True}, 32)
            TreeRechten.AppendNode(New Object() {"Vertreklijst klanten", True}, 32)
            TreeRechten.AppendNode(New Object() {"Aanwezigheidslijst", True}, 32)

            TreeRechten.AppendNode(New Object() {"Reserveringen", True}, 31)
            TreeRechten.AppendNode(New Object() {"Alle reserveringen", True}, 37)
            TreeRechten.AppendNode(New Object() {"Openstaand", True}, 37)
            TreeRechten.AppendNode(New Object() {"Openstaand met aanbetaling", True}, 37)
            TreeRechten.AppendNode(New Object() {"Openstaand zonder aanbetaling", True}, 37)
            TreeRechten.AppendNode(New Object() {"Vervallen aanbetalingen", True}, 37)
            TreeRechten.AppendNode(New Object() {"Vervallen restbetalingen", True}, 37)
            TreeRechten.AppendNode(New Object() {"Niet gefactureerd", True}, 37)

            TreeRechten.AppendNode(New Object() {"Facturen", True}, 31)
            TreeRechten.AppendNode(New Object() {"Alle facturen", True}, 45)
            TreeRechten.AppendNode(New Object() {"Openstaand", True}, 45)
            TreeRechten.AppendNode(New Object() {"Vervallen", True}, 45)
            TreeRechten.AppendNode(New Object() {"Gefactureerde kosten", True}, 45)

            TreeRechten.AppendNode(New Object() {"Accommodaties", True}, 31)
            TreeRechten.AppendNode(New Object() {"Wissellijst", True}, 50)
            TreeRechten.AppendNode(New Object() {"Schoonmaaklijst op vertrekdatum", True}, 50)
            TreeRechten.AppendNode(New Object() {"Schoonmaaklijst op aankomstdatum", True}, 50)
            TreeRechten.AppendNode(New Object() {"Schoonmaaklijst accommodaties", True}, 50)
            TreeRechten.AppendNode(New Object() {"Bezettingsgraad", True}, 50)
            TreeRechten.AppendNode(New Object() {"Aangifte toeristenbelasting", True}, 50)
            TreeRechten.AppendNode(New Object() {"Schoonmaaklijst hotel", True}, 50)
            TreeRechten.AppendNode(New Object() {"Aangifte CBS", True}, 50)
            TreeRechten.AppendNode(New Object() {"Bezettingsoverzicht", True}, 50)
            TreeRechten.AppendNode(New Object() {"Boekingstand", True}, 50)
            TreeRechten.AppendNode(New Object() {"Pickup", True}, 50)
            TreeRechten.AppendNode(New Object() {"Targets per type", True}, 50)
            TreeRechten.AppendNode(New Object() {"Omzetverloop", True}, 50)
            TreeRechten.AppendNode(New Object() {"Omzetoverzicht", True}, 50)

            TreeRechten.AppendNode(New Object() {"Kosten", True}, 31)
            TreeRechten.AppendNode(New Object() {"Taken", True}, 31)
            TreeRechten.AppendNode(New Object() {"Eigenaren", True}, 31)
            TreeRechten.AppendNode(New Object() {"Adressenlijst", True}, 67)
            TreeRechten.AppendNode(New Object() {"Eindafrekeningen", True}, 67)
            TreeRechten.AppendNode(New Object() {"Omzet eigenaren", True}, 67)
            TreeRechten.AppendNode(New Object() {"Eigenaren eigen gebruik", True}, 67)
            TreeRechten.AppendNode(New Object() {"Betalingen", True}, 31)


            ' Stamgegevens is node 73.
            TreeRechten.AppendNode(New Object() {"Stamgegevens", True}, -1)
            TreeRechten.AppendNode(New Object() {"Zichtbaar", True}, 73)
            TreeRechten.AppendNode(New Object() {"Accommodaties", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 75)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 75)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 75)
            TreeRechten.AppendNode(New Object() {"Kenmerken", True}, 75)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 79)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 79)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 79)
            TreeRechten.AppendNode(New Object() {"Blokkeren", True}, 75)
            TreeRechten.AppendNode(New Object() {"Kosten", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 84)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 84)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 84)
            TreeRechten.AppendNode(New Object() {"Acties", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 88)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 88)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 88)
            TreeRechten.AppendNode(New Object() {"Klanten", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 92)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 92)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 92)
            TreeRechten.AppendNode(New Object() {"Eigenaren", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 96)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 96)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 96)
            TreeRechten.AppendNode(New Object() {"Gebruikers", True}, 73)
            TreeRechten.AppendNode(New Object() {"Touroperators", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 101)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 101)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 101)
            TreeRechten.AppendNode(New Object() {"Betaalwijzen", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 105)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 105)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 105)
            TreeRechten.AppendNode(New Object() {"Opmaak documenten", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 109)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 109)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 109)
            TreeRechten.AppendNode(New Object() {"Prijzen", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 113)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 113)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 113)
            TreeRechten.AppendNode(New Object() {"Arrangementen", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 117)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 117)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 117)
            TreeRechten.AppendNode(New Object() {"Brieven en Mailings", True}, 73)
            TreeRechten.AppendNode(New Object() {"Wijzigen", True}, 121)
            TreeRechten.AppendNode(New Object() {"Verwijderen", True}, 121)
            TreeRechten.AppendNode(New Object() {"Nieuw", True}, 121)
            TreeRechten.AppendNode(New Object() {"Rateplans", True}, 73)
            TreeRechten.AppendNode(New Object() {"Vakanties", True}, 73)
            TreeRechten.AppendNode(New Object() {"Taken", True}, 73)

            ' Home is node 128. Like Planbord, it cannot be unchecked in the change handler.
            TreeRechten.AppendNode(New Object() {"Home", True}, -1)
            TreeRechten.AppendNode(New Object() {"Synchroniseren Boekhouding", True}, 128)

            TreeRechten.AppendNode(New Object() {"Instellingen", True}, -1)
            TreeRechten.AppendNode(New Object() {"Instellingen", True}, 130)
            TreeRechten.AppendNode(New Object() {"Online instellingen", True}, 130)
            TreeRechten.AppendNode(New Object() {"E-mail instellingen", True}, 130)
            TreeRechten.AppendNode(New Object() {"Accommodatie kenmerken", True}, 130)

            ' Bestand is node 135 and has no children; the five entries after Backup hang under
            ' Backup, which is node 136.
            TreeRechten.AppendNode(New Object() {"Bestand", True}, -1)
            TreeRechten.AppendNode(New Object() {"Backup", True}, -1)
            TreeRechten.AppendNode(New Object() {"Backup terugzetten", True}, 136)
            TreeRechten.AppendNode(New Object() {"Database instellen", True}, 136)
            TreeRechten.AppendNode(New Object() {"Mailing versturen", True}, 136)
            TreeRechten.AppendNode(New Object() {"Klanten samenvoegen", True}, 136)
            TreeRechten.AppendNode(New Object() {"Prullenbak", True}, 136)

            Dim parentNode As TreeListNode

            ' Called only while CheckEdit1 is unchecked, so FindNode walks the label path and does
            ' not look at Tags.
            parentNode = FindNode("Planbord.Reserveringen.Betalingen")

            ' Rebuilds the payment children: three fixed actions, then one node per payment
            ' method, labelled with its name. The V1 path of a method is then
            ' "Planbord.Reserveringen.Betalingen.<name>".
            parentNode.Nodes.Clear()
            Dim wijzigNode = parentNode.Nodes.Add("Wijzigen")
            wijzigNode.SetValue(0, "Wijzigen")
            wijzigNode.SetValue(1, True)
            Dim refundNode = parentNode.Nodes.Add("Verwijderen")
            refundNode.SetValue(0, "Verwijderen")
            refundNode.SetValue(1, True)
            Dim refund2Node = parentNode.Nodes.Add("Refund")
            refund2Node.SetValue(0, "Refund")
            refund2Node.SetValue(1, True)

            Dim betaalwijzen = BetaalwijzeLijstController.InstanceGet.FetchAll


            For Each betaalwijze In betaalwijzen
                Dim betaalwijzeNode = parentNode.Nodes.Add(betaalwijze.Naam)
                betaalwijzeNode.SetValue(0, betaalwijze.Naam)
                betaalwijzeNode.SetValue(1, True)
            Next

            parentNode = FindNode("Planbord.Reserveringen.Blokkering")
            parentNode.Nodes.Clear()
            ' The data passed to Add is replaced by the label "Zonder reden", which is what
            ' FindNode and the path builder compare.
            Dim beschikbaarNode = parentNode.Nodes.Add("ZonderReden")
            beschikbaarNode.SetValue(0, "Zonder reden")
            beschikbaarNode.SetValue(1, True)

            Me.TreeRechten.EndUnboundLoad()
            Me.TreeRechten.Columns(1).Caption = "Zichtbaar"

            Me.TreeRechten.BestFitColumns()
        End If
    End Sub

    ''' <summary>
    ''' Depth-first pass that sets column 1 on every node at every level.
    ''' </summary>
    Private Sub CheckAllNodes(nodes As TreeListNodes, checked As Boolean)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodes
            node.SetValue(1, checked)
            CheckAllNodes(node.Nodes, checked)
        Next
    End Sub

    ''' <summary>
    ''' In V2 mode, searches the whole tree for the node whose Tag equals pad. In V1 mode, walks the
    ''' dotted label path one level at a time: for "Planbord.Reserveringen.Betalingen" it matches
    ''' Planbord among the roots, descends, matches Reserveringen, descends, and returns Betalingen.
    ''' The first matching sibling wins, and the result is Nothing if any segment is missing.
    ''' </summary>
    Private Function FindNode(pad As String) As DevExpress.XtraTreeList.Nodes.TreeListNode

        If Me.CheckEdit1.Checked Then
            ' V1 nodes have no Tag; CStr turns it into an empty string, which does not equal a
            ' non-empty pad.
            Return Me.TreeRechten.FindNode(Function(n) CStr(n.Tag) = pad)
        End If

        Dim paths() = pad.Split(".")
        Dim nodes = Me.TreeRechten.Nodes
        Dim cnt = 0
        Do
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodes
                If paths(cnt) = node.GetValue(0).ToString() Then
                    If cnt = paths.Length - 1 Then
                        Return node
                    Else
                        cnt += 1
                        nodes = node.Nodes
                        ' Jumps to the always-true loop test, so the For loop restarts over the
                        ' child collection with the next segment.
                        Continue Do
                    End If
                End If
            Next
            ' Reached when no sibling matched the current segment.
            Exit Do
        Loop While (1 = 1)

        Return Nothing
    End Function

    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigNaam(Me.txtNaam.EditValue)
        End If
    End Sub

    Private Sub cmbUsers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUsers.SelectedIndexChanged
        If Not varInViewUpdate Then
            varController.WijzigLoginNaam(cmbUsers.EditValue)
        End If

    End Sub

    ''' <summary>
    ''' Sends a checkbox change to the controller as a right path: the node's Tag in V2, or in V1
    ''' the labels from the root down joined by dots, for example
    ''' "Planbord.Reserveringen.Reizigers.Wijzigen".
    ''' </summary>
    Private Sub TreeRechten_CellValueChanged(sender As Object, e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles TreeRechten.CellValueChanged
        If Not varInViewUpdate Then
            If e.Column.VisibleIndex = 0 Then
                Exit Sub
            End If
            If CheckEdit1.Checked = True Then
                Dim padTag As String = e.Node.Tag
                varController.WijzigRecht(padTag, CBool(e.Value))
                Exit Sub
            End If
            Dim parent As TreeListNode
            Dim pad As String = e.Node.GetValue(0)

            If Not CheckEdit1.Checked Then
                parent = e.Node.ParentNode
                While Not parent Is Nothing
                    pad = parent.GetValue(0) & "." & pad
                    parent = parent.ParentNode
                End While
                ' The roots Planbord and Home cannot be unchecked in V1: the value is set back to
                ' True and the uncheck is not sent.
                If pad = "Planbord" OrElse pad = "Home" Then
                    If Not CBool(e.Value) Then
                        e.Node.SetValue(1, True)
                        Exit Sub
                    End If
                End If
            End If
            varController.WijzigRecht(pad, CBool(e.Value))

        End If
    End Sub

    ''' <summary>
    ''' Commits the checkbox as soon as it is clicked, so CellValueChanged fires right away instead
    ''' of when the cell loses focus.
    ''' </summary>
    Private Sub RepositoryItemCheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles RepositoryItemCheckEdit1.CheckedChanged
        Me.TreeRechten.CloseEditor()
        Me.TreeRechten.EndCurrentEdit()


    End Sub

    Private Sub txtWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtWachtwoord.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigWachtwoord(Me.txtWachtwoord.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' The Handles clause ties this to chkWindowsAuthenticatie, whatever the method name says.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsAuthenticatie.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigWindowsAuthenticatie(chkWindowsAuthenticatie.Checked)
        End If
    End Sub
    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtGarrofenUsername.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigGarrofenUsername(txtGarrofenUsername.Text)
        End If
    End Sub


    Private Sub CheckEdit1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkRechtenStandaardaan.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigRechtenStandaardAan(chkRechtenStandaardaan.Checked)
        End If
    End Sub

    ''' <summary>
    ''' CheckEdit1 is the V1/V2 switch for the rights layout.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged_2(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigRechtenV2(Me.CheckEdit1.Checked)
        End If
    End Sub

    ''' <summary>
    ''' An empty selection clears the source; otherwise the selected record's ID is sent.
    ''' </summary>
    Private Sub TextEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TextEdit1.SelectedIndexChanged
        If Not varInViewUpdate Then
            If Me.TextEdit1.EditValue Is Nothing Then
                varController.WijzigRechtenOvernemenVan(Nothing)
            Else
                varController.WijzigRechtenOvernemenVan(DirectCast(Me.TextEdit1.EditValue, Garrofen.Data.Models.Gebruiker).ID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' varInViewUpdate is False here, so CellValueChanged handling is not suppressed while every
    ''' node is set. The controller's DisableNotify is held True during the bulk change and Notify
    ''' is called once afterwards, with Finally making sure both happen even on error.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click


        Try
            varController.DisableNotify = True
            CheckAllNodes(Me.TreeRechten.Nodes, True)
        Finally
            varController.DisableNotify = False
            varController.Notify(varController.Gebruiker, New ViewUpdateArgs(True, CrudActie.AlleRechtenStandaardAan, "", ""))
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as SimpleButton1_Click, but clears every checkbox.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click


        Try
            varController.DisableNotify = True
            CheckAllNodes(Me.TreeRechten.Nodes, False)
        Finally
            varController.DisableNotify = False
            varController.Notify(varController.Gebruiker, New ViewUpdateArgs(True, CrudActie.AlleRechtenStandaardAan, "", ""))
        End Try
    End Sub

    ''' <summary>
    ''' Exports the tree to an .xlsx file chosen in a save dialog, writing cell values rather than
    ''' display text. Any error is shown in a message box.
    ''' </summary>
    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
        Try
            ' Show a dialog window and specify the export path.
            Using dlg As New SaveFileDialog()
                dlg.DefaultExt = ".xlsx"
                dlg.Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
                If dlg.ShowDialog() = DialogResult.OK Then
                    Me.TreeRechten.ExportToXlsx(dlg.FileName, New DevExpress.XtraPrinting.XlsxExportOptions(DevExpress.XtraPrinting.TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+Shift+E in the tree starts the Excel export.
    ''' </summary>
    Private Sub TreeRechten_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeRechten.KeyDown
        If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.E Then
            ExportToExcel2007(Nothing, Nothing)
        End If
    End Sub

    Private Sub TreeRechten_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TreeRechten.KeyPress
    End Sub

    ''' <summary>
    ''' Starts at -1 so that the first CRUD update for a record with any other ID counts as a change
    ''' of record and sets the expand or collapse state.
    ''' </summary>
    Private lastId As Integer = -1
End Class
