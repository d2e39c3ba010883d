Imports System.IO
Imports System.Globalization
Imports Microsoft.Win32
Imports System.Management

Public NotInheritable Class util
    ''' <summary>
    ''' Before Windows NT 6.1 or off NT it uses the temp-file time; otherwise it returns the first
    ''' TrustedTime row from WMI, and with no rows the function ends returning DateTime's default
    ''' value.
    ''' </summary>
    Public Shared Function TrustedTime_WIM() As DateTime
        If (System.Environment.OSVersion.Platform <> PlatformID.Win32NT) Or (System.Environment.OSVersion.Version.Major < 6) Or (System.Environment.OSVersion.Version.Major = 6 And System.Environment.OSVersion.Version.Minor < 1) Then  'winXP以前とWindows以外の対応
            Return TrustedTime_tmpFile
        End If

        Try
            Dim eOpt As New System.Management.EnumerationOptions()
            eOpt.ReturnImmediately = True
            Dim mos As ManagementObjectSearcher = New ManagementObjectSearcher("root\CIMV2", "SELECT TrustedTime FROM SoftwareLicensingProduct", eOpt)
            For Each mo As ManagementObject In mos.Get

                ' The WMI string must match this exact pattern or ParseExact throws
                ' FormatException, which is not caught here.
                Return DateTime.ParseExact(
                    mo("TrustedTime"),
                    "yyyyMMddHHmmss.ffffffzz0",
                    CultureInfo.CurrentCulture)
            Next
        Catch ex As ManagementException
            ' Propagates out of CheckTs too, since CheckTs catches only COMException.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Uses the last-access time the file system stamps on a fresh temp file as a second clock
    ''' reading, then deletes the file.
    ''' </summary>
    Public Shared Function TrustedTime_tmpFile() As DateTime
        Dim text As String = "This is temp file. please remove"
        Dim oukan As DateTime
        Dim tempfl As String = My.Computer.FileSystem.GetTempFileName()

        My.Computer.FileSystem.WriteAllText(tempfl, text, False)
        oukan = File.GetLastAccessTime(tempfl)
        My.Computer.FileSystem.DeleteFile(tempfl)
        Return oukan
    End Function
End Class

''' <summary>
''' Keeps an offset in ticks between a reference clock and the local clock; GetTime adds it to
''' DateTime.Now and reruns CheckTs when the local clock appears to jump.
''' </summary>
Public Class TrustedTime
    Protected Ts As Long
    Protected m_TrustedProblem As Boolean = False
    ''' <summary>
    ''' Local time at the last check or GetTime call, compared against DateTime.Now to detect clock
    ''' changes.
    ''' </summary>
    Protected GetdTime As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Counts consecutive GetTime calls in which the local clock did not move past GetdTime.
    ''' </summary>
    Protected getcnt As Integer = 0
    Private m_ReCheckCnt As Integer = 10

    Public ReadOnly Property TrustedProblem() As Boolean
        Get
            Return m_TrustedProblem
        End Get
    End Property
    Public Sub New()
        CheckTs()
    End Sub
    Public Sub New(ByVal NoUseHebiy As Boolean)
        CheckTs(NoUseHebiy)
    End Sub

    Public Overridable Sub CheckTs()
        CheckTs(False)
    End Sub
    Public Overridable Sub CheckTs(ByVal NoUseHebiy As Boolean)
        Dim UseAnotherclass As Boolean = Not NoUseHebiy
        Dim UseAnother As Boolean = False
        Dim timeWIM As DateTime = DateTime.Now
        Dim timetmp As DateTime = DateTime.Now
        Dim timese As DateTime = DateTime.Now


        ' WMI is consulted only when the caller allows it and the OS is NT 6.1 or later; a
        ' COMException flags a problem and skips the comparison.
        If (UseAnotherclass) And (System.Environment.OSVersion.Platform = PlatformID.Win32NT) And Not ((System.Environment.OSVersion.Version.Major < 6) Or (System.Environment.OSVersion.Version.Major = 6 And System.Environment.OSVersion.Version.Minor < 1)) Then  'winXP以前とWindows以外の対応

            Try
                timeWIM = util.TrustedTime_WIM()
            Catch ex As System.Runtime.InteropServices.COMException
                UseAnother = True
                UseAnotherclass = False
            End Try
        Else
            UseAnotherclass = False
        End If
        ' The temp-file time is always read, both as the fallback reference and to cross-check
        ' WMI.
        timetmp = util.TrustedTime_tmpFile()
        timese = DateTime.Now

        If UseAnotherclass Then
            ' When the file time lies within 5 seconds after the WMI time, e.g. WMI 10:00:00 and
            ' file 10:00:03, the file time stays the reference; otherwise the WMI time replaces it
            ' and a problem is flagged.
            If timeWIM.AddSeconds(5).CompareTo(timetmp) >= 0 And timeWIM.CompareTo(timetmp) <= 0 Then '同じならWIM時間を信じる
                UseAnother = False
            Else
                timetmp = timeWIM
                UseAnother = True
            End If
        End If

        ' Offset is reference minus local time, e.g. a reference 2 hours ahead gives
        ' 72,000,000,000 ticks.
        Ts = timetmp.Ticks - timese.Ticks
        ' 10,000,000 ticks is one second, so smaller drifts are ignored.
        If Ts < 10000000 And Ts > -10000000 Then Ts = 0 '+-1s以内なら0にする

        GetdTime = DateTime.Now
        m_TrustedProblem = NoUseHebiy Or UseAnother
    End Sub

    ''' <summary>
    ''' Rechecks use the parameterless CheckTs, which means CheckTs(False) unless overridden,
    ''' whatever was passed to the constructor.
    ''' </summary>
    Public Overridable Function GetTime() As DateTime
        Try
            ' GetdTime at least 2 days ahead of now means the clock went back; if AddDays
            ' overflows, only a GetdTime at MaxValue triggers the recheck.
            If GetdTime.CompareTo(DateTime.Now.AddDays(2)) >= 0 Then
                CheckTs()
            End If
        Catch erx As ArgumentOutOfRangeException
            If GetdTime.CompareTo(DateTime.MaxValue) >= 0 Then
                CheckTs()
            End If
        End Try
        Try
            ' GetdTime 2 or more days behind means the clock went forward or 2 days passed between
            ' calls; MinValue covers the overflow case.
            If GetdTime.CompareTo(DateTime.Now.AddDays(-2)) <= 0 Then
                CheckTs()
            End If
        Catch erx As ArgumentOutOfRangeException
            If GetdTime.CompareTo(DateTime.MinValue) <= 0 Then
                CheckTs()
            End If
        End Try

        ' The clock not advancing past GetdTime is counted; after more than ReCheckCnt such calls
        ' (10 by default, so the 11th) the offset is recomputed.
        If GetdTime.CompareTo(DateTime.Now) >= 0 Then
            getcnt = getcnt + 1
            If getcnt > m_ReCheckCnt Then
                CheckTs()
                getcnt = 0

                GetdTime = DateTime.Now
            End If
        Else
            getcnt = 0
            GetdTime = DateTime.Now
        End If
        Return DateTime.Now.AddTicks(Ts)
    End Function

    Public Property ReCheckCnt() As Integer
        Get
            Return m_ReCheckCnt
        End Get
        Set(ByVal Value As Integer)
            m_ReCheckCnt = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows any inherited Now; Today and UTCNow derive from the same corrected time, so each
    ''' triggers GetTime's checks.
    ''' </summary>
    Public Shadows ReadOnly Property [Now]() As DateTime
        Get
            Return GetTime()
        End Get
    End Property
    Public ReadOnly Property Today() As DateTime
        Get
            Return GetTime().Date
        End Get
    End Property
    Public ReadOnly Property UTCNow() As DateTime
        Get
            Return GetTime().ToUniversalTime
        End Get
    End Property
End Class
