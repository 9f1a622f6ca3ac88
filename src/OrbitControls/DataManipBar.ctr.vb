' Drives an add/edit/delete toolbar through a three-state machine (Initial, Adding, Editing) held
' in CurState. Each button click raises an event whose ByRef Success argument lets the handler
' veto the step. setDone then moves to nextState, or back to Initial, only when Success is True.
' FixButtonAttribute must run after every state change so that captions and visibility match the
' state. The Allow properties decide which buttons the Initial state may show.
Option Strict Off
Option Explicit On
Namespace OrbitControls
Public Class DataManipBar

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
        ' Applies the Initial layout, so Delete is hidden and Add/Edit follow the Allow flags,
        ' which are still False here.
        FixButtonAttribute()
		
	End Sub

    ''' <summary>
    ''' My current State in the state machine
    ''' </summary>
    Private CurState As StateEnum = StateEnum.Initial
    ''' <summary>
    ''' Target state that setDone enters from Initial. The click handlers set it after raising their
    ''' event.
    ''' </summary>
    Private nextState As StateEnum = StateEnum.Initial

    ''' <summary>
    ''' Setting the state raises AddClicked or EditClicked with Success starting False. If a handler
    ''' sets it True, setDone sends Adding or Editing straight back to Initial. If the handler
    ''' leaves it False, the bar stays in the new state. Setting Initial calls setDone(False), which
    ''' does nothing.
    ''' </summary>
    Public Property CurrentState() As StateEnum
        Get
            'Return the Current State
            Return CurState
        End Get
        Set(ByVal value As StateEnum)
            'Set my Current State
            CurState = value
            'Reset my Next State
            nextState = StateEnum.Initial
            'Fix the Buttons
            FixButtonAttribute()
            'Do Work if Entering Edit/Add Specific States
            Dim success As Boolean = False
            Select Case CurState
                Case StateEnum.Adding
                    'Call the Method
                    RaiseEvent AddClicked(success)
                Case StateEnum.Editing
                    'Call the Method
                    RaiseEvent EditClicked(success)
            End Select
            setDone(success)
        End Set
    End Property

    ''' <summary>
    ''' Each flag also sets its button's visibility at once, whatever the current state.
    ''' </summary>
    Private _AllowDelete As Boolean = False
    Private _AllowEdit As Boolean = False
    Private _AllowAdd As Boolean = False

    Public Property AllowDelete() As Boolean
        Get
            Return _AllowDelete
        End Get
        Set(ByVal Value As Boolean)
            _AllowDelete = Value
            btnDelete.Visible = _AllowDelete
        End Set
    End Property

    Public Property AllowEdit() As Boolean
        Get
            Return _AllowEdit
        End Get
        Set(ByVal Value As Boolean)
            _AllowEdit = Value
            btnEditCancel.Visible = _AllowEdit
        End Set
    End Property

    Public Property AllowAdd() As Boolean
        Get
            Return _AllowAdd
        End Get
        Set(ByVal Value As Boolean)
            _AllowAdd = Value
            btnAddUpdate.Visible = _AllowAdd
        End Set
    End Property


    ''' <summary>
    ''' In Adding, btnAddUpdate keeps whatever visibility it had. In Editing, btnEditCancel keeps
    ''' its visibility. So the Allow flags can still hide those buttons.
    ''' </summary>
    Private Sub FixButtonAttribute()
        'Show the Add/Delete/Edit buttons if we are not adding/editing
        If (CurState = StateEnum.Initial) Then
            btnDelete.Visible = False
            btnEditCancel.Visible = _AllowEdit
            btnAddUpdate.Visible = _AllowAdd
            btnAddUpdate.Text = "Add"
            btnDelete.Text = "Delete"
            btnEditCancel.Text = "Edit"
        ElseIf (CurState = StateEnum.Adding) Then
            'Show Update/Cancel if we are adding
            btnEditCancel.Visible = True
            btnAddUpdate.Text = "Update"
            btnDelete.Visible = False
            btnEditCancel.Text = "Cancel"
        ElseIf (CurState = StateEnum.Editing) Then
            'Show Update/Cancel Edit if we are Editing
            btnAddUpdate.Visible = True
            btnAddUpdate.Text = "Update"
            ' Delete can only appear while editing, and only when AllowDelete is set.
            btnDelete.Visible = _AllowDelete
            btnEditCancel.Text = "Cancel"
        End If
    End Sub

    ''' <summary>
    ''' Passing False leaves the state unchanged, so a handler can reject an update or cancel and
    ''' keep the user in Adding or Editing.
    ''' </summary>
    Public Sub setDone(ByVal isDone As Boolean)
        If Not isDone Then
            'Do Nothing here
        Else
            Select Case CurState
                Case StateEnum.Adding
                    'Go back to Initial State
                    CurState = StateEnum.Initial
                    FixButtonAttribute()

                Case StateEnum.Editing
                    'Go back to initial State
                    CurState = StateEnum.Initial
                    FixButtonAttribute()

                ' For example, clicking Add in Initial sets nextState to Adding, and setDone(True)
                ' then enters Adding with Update/Cancel captions.
                Case StateEnum.Initial
                    'Go to my Next State
                    CurState = nextState
                    FixButtonAttribute()

            End Select
        End If
    End Sub

    Private Sub btnAddUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUpdate.Click
        ' Success starts True, so a handler that leaves it alone lets the transition go ahead.
        Dim success As Boolean = True
        Select Case CurState
            Case StateEnum.Adding
                RaiseEvent UpdateAdditionClicked(success)
                nextState = StateEnum.Initial
            Case StateEnum.Editing
                RaiseEvent UpdateEditionClicked(success)
                nextState = StateEnum.Initial
            Case StateEnum.Initial
                RaiseEvent AddClicked(success)
                nextState = StateEnum.Adding
        End Select
        ' Runs after nextState is assigned, because the Initial case of setDone reads it.
        Me.setDone(success)
    End Sub

    ''' <summary>
    ''' The same button means Edit in Initial and Cancel in Adding or Editing. For example, Cancel
    ''' in Adding raises CancelAddClicked and, on success, returns to Initial.
    ''' </summary>
    Private Sub btnEditCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCancel.Click
        Dim success As Boolean = True
        Select Case CurState
            Case StateEnum.Adding
                RaiseEvent CancelAddClicked(success)
                nextState = StateEnum.Initial
            Case StateEnum.Editing
                RaiseEvent CancelEditClicked(success)
                nextState = StateEnum.Initial
            Case StateEnum.Initial
                RaiseEvent EditClicked(success)
                nextState = StateEnum.Editing
        End Select
        Me.setDone(success)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim success As Boolean = True
        ' The Success value is not read and setDone is not called, so deleting leaves CurState as
        ' it was.
        RaiseEvent DeleteClicked(success)
        nextState = StateEnum.Initial
    End Sub


    Public Enum StateEnum
        Initial
        Adding
        Editing
    End Enum

#Region "Events"
    ''' <summary>
    ''' Handlers set Success to False to block the state change that follows the click.
    ''' </summary>
    Public Event UpdateAdditionClicked(ByRef Success As Boolean)
    Public Event AddClicked(ByRef Success As Boolean)
    Public Event UpdateEditionClicked(ByRef Success As Boolean)
    Public Event EditClicked(ByRef Success As Boolean)
    Public Event CancelAddClicked(ByRef Success As Boolean)
    Public Event CancelEditClicked(ByRef Success As Boolean)
    Public Event DeleteClicked(ByRef Success As Boolean)
#End Region
End Class
End Namespace
