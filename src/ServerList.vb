Imports System.Runtime.InteropServices

Public Class ServerList
    ''' <summary>
    ''' A null servername queries the local computer and a null domain uses its primary domain.
    ''' Level 101 makes each record a SERVER_INFO_101.
    ''' </summary>
    <DllImport("Netapi32.dll")> _
    Private Shared Function NetServerEnum( _
     <MarshalAs(UnmanagedType.LPWStr)> ByVal servername As String, _
     ByVal level As Integer, _
     ByRef bufptr As IntPtr, _
     ByVal prefmaxlen As Integer, _
     ByRef entriesread As Integer, _
     ByRef totalentries As Integer, _
     ByVal servertype As SV_101_TYPES, _
     <MarshalAs(UnmanagedType.LPWStr)> ByVal domain As String, _
     ByRef resume_handle As Integer) As Integer
    End Function

    ''' <summary>
    ''' The buffer filled by NetServerEnum belongs to the API and must be released through this
    ''' call.
    ''' </summary>
    <DllImport("netapi32.dll")> _
    Private Shared Function NetApiBufferFree(ByVal buffer As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Flags can be combined with Or to request several server types, and SV_TYPE_ALL matches every
    ''' type.
    ''' </summary>
    Public Enum SV_101_TYPES
        SV_TYPE_WORKSTATION = &H1
        SV_TYPE_SERVER = &H2
        SV_TYPE_SQLSERVER = &H4
        SV_TYPE_DOMAIN_CTRL = &H8
        SV_TYPE_DOMAIN_BAKCTRL = &H10
        SV_TYPE_TIME_SOURCE = &H20
        SV_TYPE_AFP = &H40
        SV_TYPE_NOVELL = &H80
        SV_TYPE_DOMAIN_MEMBER = &H100
        SV_TYPE_LOCAL_LIST_ONLY = &H40000000
        SV_TYPE_PRINTQ_SERVER = &H200
        SV_TYPE_DIALIN_SERVER = &H400
        SV_TYPE_XENIX_SERVER = &H800
        SV_TYPE_SERVER_MFPN = &H4000
        SV_TYPE_NT = &H1000
        SV_TYPE_WFW = &H2000
        SV_TYPE_SERVER_NT = &H8000
        SV_TYPE_POTENTIAL_BROWSER = &H10000
        SV_TYPE_BACKUP_BROWSER = &H20000
        SV_TYPE_MASTER_BROWSER = &H40000
        SV_TYPE_DOMAIN_MASTER = &H80000
        SV_TYPE_DOMAIN_ENUM = &H80000000
        SV_TYPE_WINDOWS = &H400000
        SV_TYPE_CLUSTER_NT = &H1000000
        SV_TYPE_TERMINALSERVER = &H2000000
        SV_TYPE_CLUSTER_VS_NT = &H4000000
        SV_TYPE_ALL = &HFFFFFFFF
    End Enum
    ''' <summary>
    ''' Sequential layout keeps the field order of the native record, so PtrToStructure reads each
    ''' field at its offset.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
   Private Structure SERVER_INFO_101
        Public sv101_platform_id As Integer
        <MarshalAs(UnmanagedType.LPWStr)> Public sv101_name As String
        Public sv101_version_major As Integer
        Public sv101_version_minor As Integer
        Public sv101_type As Integer
        <MarshalAs(UnmanagedType.LPWStr)> Public sv101_comment As String
    End Structure

    Private Const ERROR_SUCCESS As UInteger = 0
    Private Const ERROR_MORE_DATA As UInteger = 234

    ''' <summary>
    ''' Returns the server names as strings. The list is empty when nothing is read.
    ''' </summary>
    Public Function GetServerList(ByVal ServerType As SV_101_TYPES) As ArrayList
        Dim BufPointer As IntPtr
        Dim CurPointer As IntPtr
        ' A value of -1 asks the API to allocate a buffer large enough for every entry.
        Dim PreferedMaximumSize As Integer = -1
        Dim EntriesRead As Integer
        Dim TotalEntries As Integer
        Dim ResumeHandle As Integer
        Dim ServerInfo As SERVER_INFO_101
        Dim i As Integer

        ' Call the NetApi to get the list of servers on our network
        Dim nStatus As Integer = NetServerEnum(Nothing, 101, BufPointer, _
          PreferedMaximumSize, EntriesRead, TotalEntries, ServerType, _
          Nothing, ResumeHandle)

        ' We only want to parse the data if the call was successful
        ' or not all if the data was returned
        Dim SIL As New ArrayList
        ' Entries already returned are read even when the status is neither success nor more data.
        If nStatus = ERROR_SUCCESS OrElse nStatus = ERROR_MORE_DATA _
          OrElse EntriesRead > 0 Then

            ' Copy the IntPtr for iterating; it keeps its full width in a 64-bit process
            CurPointer = BufPointer

            ' Loop through each server returned by NetApi and add it to the
            ' ArrayList
            For i = 0 To EntriesRead - 1
                ' Copy found information to our structure
                ServerInfo = CType(Marshal.PtrToStructure( _
                  CurPointer, GetType(SERVER_INFO_101)), _
                  SERVER_INFO_101)

                ' Move the pointer to the next record
                CurPointer = IntPtr.Add(CurPointer, Marshal.SizeOf(ServerInfo))

                ' Add the found server name to the list
                SIL.Add(ServerInfo.sv101_name)
            Next
        End If

        ' Clean up the buffer allocated by NetApi to
        ' we don't cause memory leaks
        NetApiBufferFree(BufPointer)
        CurPointer = IntPtr.Zero
        GC.Collect()

        Return SIL
    End Function

End Class
