' Stand-in for System.Windows.Forms.DomainUpDown. Mono's keeps its selected index when its items
' are cleared and moves it on as items are added, and its SelectedIndex setter first reads the item
' at that stale index, so the next assignment throws ArgumentOutOfRangeException; the program
' rebuilds its value lists that way on every reset of the inputs. Here the selection is the item
' whose text is shown (none for other text, such as 年を入力): SelectedIndex, the up button (the
' item before), the down button (the item after) and setting Text all choose it, and a change of
' it raises SelectedItemChanged. Only the members the program uses. Compiled in only where the
' build is not on Windows.
Namespace Global.System.Windows.Forms

    Public Class DomainUpDown
        Inherits UpDownBase

        Private index As Integer = -1
        Public ReadOnly Property Items As New ArrayList
        Public Event SelectedItemChanged As EventHandler

        Public Property SelectedIndex As Integer
            Get
                Return index
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= Items.Count Then
                    Throw New ArgumentOutOfRangeException("SelectedIndex")
                End If
                Choose(value, If(value >= 0, Items(value).ToString(), Text))
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                Choose(Items.IndexOf(value), value)
            End Set
        End Property

        Private Sub Choose(ByVal i As Integer, ByVal shown As String)
            Dim changed As Boolean = i <> index
            index = i
            MyBase.Text = shown
            If changed Then
                RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Public Overrides Sub UpButton()
            If index > 0 Then
                SelectedIndex = index - 1
            End If
        End Sub

        Public Overrides Sub DownButton()
            If index < Items.Count - 1 Then
                SelectedIndex = index + 1
            End If
        End Sub

        Protected Overrides Sub UpdateEditText()
            If index >= 0 Then
                MyBase.Text = Items(index).ToString()
            End If
        End Sub
    End Class

End Namespace
