' Stand-in for the vendor framework (TELTANORSystem): the general-ledger account lookup tool that the
' account cells open; here a small window listing the district's account classes from the server.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' InitLookup loads the account classes of UserDI/UserYR (XDS op ACCOUNTS), ShowLookUp opens the
    ''' list without waiting, and the caller polls AccountReturned until the user picks an account.
    ''' </summary>
    Public Class GLLookupWrapper

        ''' <summary>InitLookup result when the account list could not be loaded.</summary>
        Private Const LOOKUP_CANCELLED As Integer = 12321
        ''' <summary>InitLookup result while a lookup window is already open.</summary>
        Private Const LOOKUP_IN_USE As Integer = 1

        ''' <summary>The picked account class without delimiters; "" until one is picked.</summary>
        Public Shared AccountReturned As String = ""
        ''' <summary>When set, a pick only closes the window.</summary>
        Public Shared DontReturnAcct As Boolean
        Public Shared SessionID As String
        Public Shared UserDI As String
        Public Shared UserYR As String
        Public Shared UserSite As String
        Public Shared DATAName As String

        Private Shared _accounts As String()
        Private Shared _window As LookupWindow

        ''' <summary>0 = ready; 1 = a lookup window is open; 12321 = the list could not be loaded.</summary>
        Public Shared Function InitLookup() As Integer
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then Return LOOKUP_IN_USE
            AccountReturned = ""
            Try
                _accounts = QSSXDSProxy.Request("ACCOUNTS", UserDI, UserYR)
            Catch ex As Exception
                Return LOOKUP_CANCELLED
            End Try
            Return 0
        End Function

        ''' <summary>Opens the list (at initialAccount when it is in it) and returns at once.</summary>
        Public Shared Sub ShowLookUp(initialAccount As String)
            AccountReturned = ""
            _window = New LookupWindow(_accounts, "Account lookup - district " & UserDI & " year " & UserYR)
            _window.ShowAccount(WithoutDelimiters(initialAccount))
            _window.Show()
        End Sub

        Public Shared Sub CloseLookup()
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then _window.Close()
            _window = Nothing
        End Sub

        Private Shared Sub Picked(account As String)
            If Not DontReturnAcct Then AccountReturned = account
            CloseLookup()
        End Sub

        ''' <summary>The account class without its format delimiters.</summary>
        Private Shared Function WithoutDelimiters(account As String) As String
            Return New String(If(account, "").Where(Function(c) Char.IsLetterOrDigit(c)).ToArray())
        End Function

        ''' <summary>List of "account  title" lines with OK and Cancel.</summary>
        Private Class LookupWindow
            Inherits Form

            Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9.0F)}
            Private ReadOnly _codes As New List(Of String)

            ''' <param name="accounts">Pairs of account class and title.</param>
            Public Sub New(accounts As String(), title As String)
                Text = title
                StartPosition = FormStartPosition.CenterScreen
                ClientSize = New Size(520, 360)
                Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
                Dim cancel As New Button With {.Text = "Cancel"}
                Dim ok As New Button With {.Text = "OK"}
                buttons.Controls.Add(cancel)
                buttons.Controls.Add(ok)
                Controls.Add(_list)
                Controls.Add(buttons)
                For i As Integer = 0 To If(accounts, New String() {}).Length - 2 Step 2
                    _codes.Add(accounts(i))
                    _list.Items.Add(accounts(i).PadRight(24) & accounts(i + 1))
                Next
                AddHandler ok.Click, Sub() PickSelected()
                AddHandler _list.DoubleClick, Sub() PickSelected()
                AddHandler cancel.Click, Sub() Close()
            End Sub

            Public Sub ShowAccount(account As String)
                _list.SelectedIndex = _codes.IndexOf(account)
            End Sub

            Private Sub PickSelected()
                If _list.SelectedIndex >= 0 Then Picked(_codes(_list.SelectedIndex))
            End Sub
        End Class

    End Class

End Namespace
