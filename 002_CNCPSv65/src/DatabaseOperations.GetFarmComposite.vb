Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports CNCPS_Class_Library


Partial Module DatabaseOperations

#Region "Get Composite from FarmDB"

    ''' <summary>
    ''' Builds a composite from its CompositeFeeds rows. A row flagged IsComposite is loaded by
    ''' calling this function again, so mixes can nest to any depth.
    ''' </summary>
    Public Function Get_Composite_From_FarmDB(ByVal Source As String, _
                                              ByVal SourceID As String, _
                                              ByVal CompositeName As String, _
                                              ByVal PWD As String) As CNCPS_Class_Library.clsComposite

        Dim clscp As New clsComposite(Source, SourceID, CompositeName)
        clscp.Password = PWD

        ' Only a closed connection is opened, because a recursive call arrives with it already
        ' open.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        Dim CMD As OleDbCommand
        Dim DR As OleDbDataReader
        Dim sPWD As String
        Dim selectRecordCommand As String

        ' OleDb binds the ? placeholders by position, not by name, so the three AddWithValue calls
        ' below must stay in this order.
        selectRecordCommand = "SELECT * FROM CompositeFeeds WHERE Source = ? AND " & _
                "SourceID = ? AND CompositeName = ?"

        CMD = New OleDbCommand(selectRecordCommand, Sim_CN)
        ' A Nothing argument is swapped for an empty string, so each parameter is bound to a
        ' string value.
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        ' A failed query is rethrown as an ApplicationException that names the table, with the
        ' provider's message attached.
        Try
            DR = CMD.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException("Load Farm Error (CompositeFeeds): " + " " + ex.Message)
        End Try

        ' Parallel lists where index i describes the same row. The ingredients and their DMper
        ' shares must stay aligned by position.
        Dim FdSource As ArrayList = New ArrayList
        Dim FdSourceID As ArrayList = New ArrayList
        Dim FdName As ArrayList = New ArrayList
        Dim FdPWD As ArrayList = New ArrayList
        Dim FdDMper As ArrayList = New ArrayList
        Dim FdIndex As ArrayList = New ArrayList
        Dim IsComposite As ArrayList = New ArrayList

        ' All rows are buffered and the reader is closed before any nested lookup runs on the same
        ' connection.
        Do While DR.Read
            Dim readSource As String = DR.Item("FeedSource")
            Dim readSourceID As String = DR.Item("FeedSourceID")
            Dim readFeedName As String = DR.Item("FeedName")
            Dim readDMper As Single = DR.Item("DMper")
            Dim readIsComp As Boolean = DR.Item("IsComposite")
            ' A null PWD is stored as an empty string so that FdPWD keeps one entry per row.
            If Not IsDBNull(DR.Item("PWD")) Then
                sPWD = DR.Item("PWD")
            Else
                sPWD = ""
            End If

            FdSource.Add(readSource)
            FdSourceID.Add(readSourceID)
            FdName.Add(readFeedName)
            FdDMper.Add(readDMper)
            IsComposite.Add(readIsComp)
            FdPWD.Add(sPWD)
            FdIndex.Add(CInt(DR.Item("FdIndex")))
        Loop
        DR.Close()
        CMD.Dispose()
        DR = Nothing
        CMD = Nothing

        Dim tmpFeed As CNCPS_Class_Library.clsFeed
        Dim tmpCPs As New ArrayList
        Dim tmpComposite As CNCPS_Class_Library.clsComposite

        ' With no matching rows, the loop is skipped and empty lists reach SetFeeds_DM.
        If FdSource.Count > 0 Then

            For i As Integer = 0 To FdSource.Count - 1
                ' Single feeds come from Get_CompositeSingletonFeed_From_FarmDB, which takes both
                ' the parent composite's keys and the feed's own keys.
                If Not CBool(IsComposite(i)) Then
                    tmpFeed = New CNCPS_Class_Library.clsFeed(Get_CompositeSingletonFeed_From_FarmDB(Source, _
                                                                                                     SourceID, _
                                                                                                     CompositeName, _
                                                                                                     FdSource(i), _
                                                                                                     FdSourceID(i), _
                                                                                                     FdName(i), _
                                                                                                     FdPWD(i)))
                    tmpCPs.Add(tmpFeed)
                Else
                    ' The nested composite is looked up by the ingredient's keys and password,
                    ' then passed to the clsComposite constructor.
                    tmpComposite = New CNCPS_Class_Library.clsComposite(Get_Composite_From_FarmDB(FdSource(i), _
                                                                                                  FdSourceID(i), _
                                                                                                  FdName(i), _
                                                                                                  FdPWD(i)))
                    tmpCPs.Add(tmpComposite)
                End If

            Next


        End If

        ' tmpCPs and FdDMper are filled in the same row order. For example, the second ingredient
        ' gets the second DMper value.
        clscp.SetFeeds_DM(tmpCPs, FdDMper)

        Return clscp

    End Function

#End Region

End Module
