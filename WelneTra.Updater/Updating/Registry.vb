' Reads three settings from a fixed key under HKEY_LOCAL_MACHINE into a cache when constructed and
' exposes them as properties, beside general helpers that create, delete, read and write registry
' keys and values. Construction reads each setting through ReadValue; if any cannot be read or is
' absent, it shows an error box and ends the process, so a live instance always holds all three.
' Only CurrentVersion can be changed, and its setter updates both the cache and the registry. The
' helpers report failure by returning False instead of throwing.
Namespace Updating

    Public Class Registry

        Public Const ApplicationKey As String = "Software\WelneTra 4.0"
        Public BaseKeys As Hashtable

        Public Sub New()
            LoadBaseKeys()
        End Sub

        Private Sub LoadBaseKeys()
            ' Created anew on each load, so the Add calls below cannot meet a duplicate key.
            BaseKeys = New Hashtable()

            Dim KeyValue As Object = Nothing
            Dim KeyName As String
            For Each KeyName In New String() {"CurrentVersion", "IMO", "InstallPath"}
                ' Placeholder entry, replaced with the value's string form once the read succeeds.
                BaseKeys.Add(KeyName, "")
                If ReadValue(HKeyLocalMachine, ApplicationKey, KeyName, KeyValue) = True Then
                    ' GetValue gives Nothing for a value name missing under an existing key while
                    ' ReadValue still returns True, so this branch is what catches a missing
                    ' value.
                    If KeyValue Is Nothing Then
                        MessageBox.Show("Registry key '" & KeyName & "' is null.", "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Environment.Exit(0)
                    Else
                        BaseKeys(KeyName) = CStr(KeyValue)
                    End If
                Else
                    ' Reached when the subkey is absent or the read threw.
                    MessageBox.Show("Failed to read key '" & KeyName & "' from registry.", "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Environment.Exit(0)
                End If
            Next
        End Sub

#Region " BaseKeys Properties "

        Public Property CurrentVersion() As String
            Get
                Return CStr(BaseKeys("CurrentVersion"))
            End Get
            Set(ByVal Value As String)
                BaseKeys("CurrentVersion") = Value
                ' The cache is updated before the write, and the write's result is not checked.
                WriteValue(HKeyLocalMachine, ApplicationKey, "CurrentVersion", Value)
            End Set
        End Property

        Public ReadOnly Property IMO() As String
            Get
                Return CStr(BaseKeys("IMO"))
            End Get
        End Property

        Public ReadOnly Property InstallPath() As String
            Get
                Return CStr(BaseKeys("InstallPath"))
            End Get
        End Property

#End Region

#Region " HKey Registry Commands "

        Public ReadOnly Property HKeyLocalMachine() As Microsoft.Win32.RegistryKey
            Get
                Return Microsoft.Win32.Registry.LocalMachine
            End Get
        End Property
        Public Function CreateSubKey(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String) As Boolean
            Try
                ParentKey.CreateSubKey(SubKey)
                Return True
            Catch
                Return False
            End Try
        End Function
        Public Function DeleteSubKey(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String) As Boolean
            Try
                ' Passing False makes a missing subkey not an error; a subkey that still has
                ' children throws and yields False.
                ParentKey.DeleteSubKey(SubKey, False)
                Return True
            Catch
                Return False
            End Try
        End Function
        Public Function DeleteValue(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As Boolean
            Try
                ' Opened writable because DeleteValue needs write access; a missing value name
                ' throws and returns False.
                Dim SubKeyObject As Microsoft.Win32.RegistryKey = ParentKey.OpenSubKey(SubKey, True)
                If Not (SubKeyObject Is Nothing) Then
                    SubKeyObject.DeleteValue(ValueName)
                    Return True
                Else
                    Return False
                End If
            Catch
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns True with Value Nothing when the key exists but the value does not; Value
        ''' becomes an empty string only when the subkey is missing and is left as passed in if an
        ''' exception occurs.
        ''' </summary>
        Public Function ReadValue(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Boolean
            Try
                Dim SubKeyObject As Microsoft.Win32.RegistryKey = ParentKey.OpenSubKey(SubKey, False)
                If SubKeyObject Is Nothing Then
                    Value = ""
                    Return False
                End If
                Value = SubKeyObject.GetValue(ValueName)
                Return True
            Catch
                Return False
            End Try
        End Function
        Public Function WriteValue(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByVal Value As Object) As Boolean
            Try
                Dim SubKeyObject As Microsoft.Win32.RegistryKey = ParentKey.OpenSubKey(SubKey, True)
                If SubKeyObject Is Nothing Then
                    ' CreateSubKey returns the new key writable, so the value can be set on the
                    ' first write.
                    SubKeyObject = ParentKey.CreateSubKey(SubKey)
                End If
                SubKeyObject.SetValue(ValueName, Value)
                Return True
            Catch
                Return False
            End Try
        End Function

#End Region

    End Class
End Namespace
