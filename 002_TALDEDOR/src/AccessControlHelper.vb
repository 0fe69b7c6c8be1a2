' Applies a user's stored permissions to DevExpress bar buttons and reloads open forms through a
' data_record method found by reflection. ApplyButtonAccess turns the form name into the name its
' permission row is stored under. It reads one row of view, add, edit, delete and report flags
' from tr_form_akses. It then enables and shows, or disables and hides, each mapped button. The
' query uses the shared sqlConnection, bracketed by bukaDB before it and TutupDB in Finally, and
' any open shared sqlReader is closed first.
Imports System.Collections.Generic
Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms

Public Module AccessControlHelper

    ''' <summary>
    ''' Trims and upper-cases the name, then maps several form names onto one shared permission
    ''' name; e.g. " pending order penjualan " becomes "ORDER PENJUALAN", and a null name becomes an
    ''' empty string.
    ''' </summary>
    Private Function NormalizeFormName(formName As String) As String
        Dim normalized = (If(formName, "")).Trim().ToUpperInvariant()

        Select Case normalized
            Case "SUB GROUP AKUN"
                Return "GRUP AKUN"
            Case "PROMOSI"
                Return "PROMO"
            Case "PERSIAPAN BARANG ORDER PENJUALAN", "PENDING ORDER PENJUALAN"
                Return "ORDER PENJUALAN"
            Case Else
                Return normalized
        End Select
    End Function

    Private Function NormalizeActionName(actionName As String) As String
        Return (If(actionName, "")).Trim().ToUpperInvariant()
    End Function

    ''' <summary>
    ''' Each buttonMap key is an action name matching a permission column (LIHAT, TAMBAH, EDIT,
    ''' HAPUS, REPORT), compared after trimming and upper-casing. A button is enabled and always
    ''' visible only when both LIHAT and its own column equal 1; otherwise it is disabled and
    ''' hidden.
    ''' </summary>
    Public Sub ApplyButtonAccess(namaForm As String, buttonMap As Dictionary(Of String, BarItem))
        If buttonMap Is Nothing OrElse buttonMap.Count = 0 Then Exit Sub

        Try
            ' A MySqlConnection can hold only one open reader at a time, so a leftover shared
            ' reader would make the query below fail.
            If Not sqlReader Is Nothing AndAlso sqlReader.IsClosed = False Then
                sqlReader.Close()
            End If

            bukaDB()

            Dim normalizedFormName = NormalizeFormName(namaForm)
            ' The dictionary stays empty when no row matches, which denies every button.
            Dim accessValues As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

            ' FORM is trimmed and upper-cased in SQL so it compares equal to the normalized name,
            ' and limit 1 takes a single row if duplicates exist.
            Using cmd As New MySqlCommand("select LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kp and upper(trim(FORM)) = @frm limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@frm", normalizedFormName)
                Using reader = cmd.ExecuteReader()
                    If reader.Read() Then
                        ' A NULL column counts as 0, and only the exact value 1 grants access
                        ' later, so a stored 2 also denies.
                        accessValues("LIHAT") = If(IsDBNull(reader("LIHAT")), 0, Convert.ToInt32(reader("LIHAT")))
                        accessValues("TAMBAH") = If(IsDBNull(reader("TAMBAH")), 0, Convert.ToInt32(reader("TAMBAH")))
                        accessValues("EDIT") = If(IsDBNull(reader("EDIT")), 0, Convert.ToInt32(reader("EDIT")))
                        accessValues("HAPUS") = If(IsDBNull(reader("HAPUS")), 0, Convert.ToInt32(reader("HAPUS")))
                        accessValues("REPORT") = If(IsDBNull(reader("REPORT")), 0, Convert.ToInt32(reader("REPORT")))
                    End If
                End Using
            End Using

            Dim canView = accessValues.ContainsKey("LIHAT") AndAlso accessValues("LIHAT") = 1

            For Each item In buttonMap
                Dim actionKey = NormalizeActionName(item.Key)
                Dim barItem = item.Value
                If barItem Is Nothing Then Continue For

                Dim isAllowed = False
                ' A key outside the five columns, such as "PRINT", stays denied even when the user
                ' has view rights.
                If canView AndAlso accessValues.ContainsKey(actionKey) Then
                    isAllowed = accessValues(actionKey) = 1
                End If

                barItem.Enabled = isAllowed
                barItem.Visibility = If(isAllowed, BarItemVisibility.Always, BarItemVisibility.Never)
            Next
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            If Not sqlReader Is Nothing AndAlso sqlReader.IsClosed = False Then
                sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    Public Sub RefreshOpenFormDataRecord(targetFormType As Type)
        If targetFormType Is Nothing Then Exit Sub

        ' The loop works on a copy, so data_record can open or close forms without disturbing the
        ' iteration.
        Dim openForms As New List(Of Form)(Application.OpenForms.OfType(Of Form)())
        For Each openForm As Form In openForms
            Try
                If openForm Is Nothing OrElse openForm.IsDisposed Then Continue For
                If Not targetFormType.IsAssignableFrom(openForm.GetType()) Then Continue For

                ' Matches public or non-public instance methods with a case-insensitive name,
                ' taking whichever overload comes first.
                Dim methodInfo = openForm.GetType().GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).FirstOrDefault(Function(m) String.Equals(m.Name, "data_record", StringComparison.OrdinalIgnoreCase))
                If methodInfo Is Nothing Then Continue For

                Dim parameters = methodInfo.GetParameters()
                ' A data_record method with any required parameter is skipped.
                If parameters.Length = 0 Then
                    methodInfo.Invoke(openForm, Nothing)
                ElseIf parameters.All(Function(p) p.IsOptional) Then
                    ' Type.Missing makes reflection use each optional parameter's default value.
                    Dim args(parameters.Length - 1) As Object
                    For i = 0 To parameters.Length - 1
                        args(i) = Type.Missing
                    Next
                    methodInfo.Invoke(openForm, args)
                End If
            Catch ex As Exception
                ' Invoke wraps exceptions in TargetInvocationException, so the inner message is
                ' shown. A failure on one form does not stop the remaining forms.
                PopupHelper.Show(If(ex.InnerException, ex).Message)
            End Try
        Next
    End Sub

End Module
