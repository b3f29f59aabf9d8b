' Reads hardware identifiers through WMI: processor ID and motherboard, BIOS and disk serials.
' Each method runs one query and returns the first instance whose property is not Nothing, and its
' Using blocks dispose the searcher and the result collection. Any WMI failure is swallowed and
' yields an empty string, the same result as finding no value, so callers cannot tell the two
' apart.
Imports System.Management

Public NotInheritable Class HardwareInfo

#Region "Methods"

    Public Shared Function GetProcessorId() As String

        Try

            Using Searcher = New ManagementObjectSearcher("select ProcessorID from Win32_processor")
                Using Collection As ManagementObjectCollection = Searcher.[Get]()

                    ' On machines with several processors, only the first one enumerated that has
                    ' an ID is returned.
                    For Each WmiObj As ManagementObject In Collection

                        If WmiObj("ProcessorID") IsNot Nothing Then
                            Return WmiObj("ProcessorID").ToString
                        End If

                    Next
                End Using
            End Using

        Catch : End Try

        ' Reached on an exception, when there are no instances, or when every instance has Nothing
        ' for the property.
        Return String.Empty

    End Function

    Public Shared Function GetBaseBoardSerial() As String

        Try

            ' SELECT * fetches every property of the board, though only SerialNumber is read.
            Using Searcher = New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
                Using Collection As ManagementObjectCollection = Searcher.[Get]()
                    For Each WmiObj As ManagementObject In Collection
                        If WmiObj("SerialNumber") IsNot Nothing Then
                            Return WmiObj("SerialNumber").ToString
                        End If
                    Next
                End Using
            End Using

        Catch : End Try

        Return String.Empty

    End Function


    Public Shared Function GetBiosSerial() As String

        Try

            Using Searcher = New ManagementObjectSearcher("SELECT * FROM Win32_BIOS")
                Using Collection As ManagementObjectCollection = Searcher.[Get]()
                    For Each WmiObj As ManagementObject In Collection
                        If WmiObj("SerialNumber") IsNot Nothing Then
                            Return WmiObj("SerialNumber").ToString
                        End If
                    Next
                End Using
            End Using

        Catch : End Try

        Return String.Empty

    End Function

    Public Shared Function GetDiskSerial() As String

        Try

            Using Searcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
                Using Collection As ManagementObjectCollection = Searcher.[Get]()
                    ' With several drives, the first enumerated drive that has a serial wins,
                    ' since the query sets no order.
                    For Each WmiObj As ManagementObject In Collection
                        If WmiObj("SerialNumber") IsNot Nothing Then
                            Return WmiObj("SerialNumber").ToString
                        End If
                    Next
                End Using
            End Using

        Catch : End Try

        Return String.Empty

    End Function

#End Region

End Class
