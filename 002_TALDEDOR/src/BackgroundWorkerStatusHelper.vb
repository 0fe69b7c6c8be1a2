' Builds Indonesian status texts for a background process at each stage: start, progress,
' completion, failure, cancellation, blocked close and cancel request. Every builder passes the
' process name through NormalizeProcessName. Texts that start with the name also capitalize its
' first letter.
Option Strict On
Option Explicit On

Public Module BackgroundWorkerStatusHelper

    Public Function BuildWorkerStartText(processName As String) As String
        Return "Menyiapkan proses " & NormalizeProcessName(processName) & "..."
    End Function

    Public Function BuildWorkerDefaultProgressText(processName As String) As String
        Return "Memproses " & NormalizeProcessName(processName) & "..."
    End Function

    Public Function BuildWorkerCompletedText(processName As String) As String
        Return CapitalizeFirstLetter(NormalizeProcessName(processName)) & " selesai."
    End Function

    ''' <summary>
    ''' The error text, trimmed, follows a colon, and the period is added only when no error text is
    ''' given; e.g. ("impor", " timeout ") gives "Impor gagal: timeout".
    ''' </summary>
    Public Function BuildWorkerFailedText(processName As String, errorMessage As String) As String
        Dim baseText = CapitalizeFirstLetter(NormalizeProcessName(processName)) & " gagal"
        If String.IsNullOrWhiteSpace(errorMessage) Then
            Return baseText & "."
        End If
        Return baseText & ": " & errorMessage.Trim()
    End Function

    Public Function BuildWorkerCancelledText(processName As String) As String
        Return CapitalizeFirstLetter(NormalizeProcessName(processName)) & " dibatalkan."
    End Function

    Public Function BuildWorkerCloseBlockedText(processName As String) As String
        Return CapitalizeFirstLetter(NormalizeProcessName(processName)) & " masih berjalan. Mohon tunggu sampai selesai."
    End Function

    Public Function BuildWorkerCancellationRequestedText(processName As String) As String
        Return "Permintaan batal untuk " & NormalizeProcessName(processName) & " sedang diproses. Mohon tunggu..."
    End Function

    ''' <summary>
    ''' A null or blank name falls back to "proses", so no message has an empty gap where the name
    ''' belongs.
    ''' </summary>
    Private Function NormalizeProcessName(processName As String) As String
        Dim normalized = If(processName, "").Trim()
        If normalized = "" Then
            Return "proses"
        End If
        Return normalized
    End Function

    ''' <summary>
    ''' Only the first character is upper-cased and the rest is kept as is; e.g. "impor data"
    ''' becomes "Impor data".
    ''' </summary>
    Private Function CapitalizeFirstLetter(value As String) As String
        If String.IsNullOrWhiteSpace(value) Then Return "Proses"
        If value.Length = 1 Then Return value.ToUpperInvariant()
        Return Char.ToUpperInvariant(value(0)) & value.Substring(1)
    End Function

End Module
