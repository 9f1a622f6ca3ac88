' Maps between two columns of a DataTable's default view through the control's Text. Init supplies
' the table and column names; until it is called, reading Fk gives DBNull and writing it does
' nothing. Writing Fk puts the matching row's value column into Text, and reading Fk turns Text
' back into that row's display column.
Option Strict On
Option Explicit On

Namespace OrbitControls
Public Class FKComboBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Variables"

    Dim myDataSource As DataTable = Nothing
    Dim myDisplayMember As String = ""
    Dim myValueMember As String = ""

#End Region


#Region "Utility Functions"

    Public Sub Init(ByVal myDataSource As DataTable, ByVal myDisplayMember As String, ByVal myValueMember As String)
        Me.myDataSource = myDataSource
        Me.myDisplayMember = myDisplayMember
        Me.myValueMember = myValueMember
    End Sub

    ''' <summary>
    ''' For a row with value "3" and display "Red", setting Fk to "Red" makes Text "3", and reading
    ''' Fk then returns "Red".
    ''' </summary>
    Public Property Fk() As Object
        Get
            If myDataSource Is Nothing Then Return DBNull.Value
            Dim myValue As String = Me.Text
            Dim currentValue As Object
            Dim dv As DataView = myDataSource.DefaultView
            Dim i As Integer
            Dim count As Integer = dv.Count
            For i = 0 To count - 1
                currentValue = dv.Item(i).Item(myValueMember)
                If Not currentValue Is DBNull.Value Then
                    If Not myValue Is DBNull.Value Then
                        ' String.Equals(Object) matches only when the cell is a String with
                        ' identical text.
                        If myValue.Equals(currentValue) Then Exit For
                    End If
                End If
            Next
            ' A loop that runs to the end leaves i equal to count, so i < count means a row
            ' matched.
            If i < count Then Return dv.Item(i).Item(myDisplayMember)
            Return DBNull.Value
        End Get
        Set(ByVal Value As Object)
            If myDataSource Is Nothing Then Exit Property
            Dim myValue As Object = Value
            Dim currentValue As Object
            Dim dv As DataView = myDataSource.DefaultView
            Dim i As Integer
            Dim count As Integer = dv.Count
            For i = 0 To count - 1
                currentValue = dv.Item(i).Item(myDisplayMember)
                If Not currentValue Is DBNull.Value Then
                    If myValue.Equals(currentValue) Then Exit For
                End If
            Next
            If i < count Then
                myValue = dv.Item(i).Item(myValueMember)
            Else
                ' With no match, Text becomes the empty string from DBNull.ToString.
                myValue = DBNull.Value
            End If
            Me.Text = myValue.ToString
        End Set
    End Property

#End Region


End Class
End Namespace
