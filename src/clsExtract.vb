''' <summary>
''' Keeps the data-source records that clsXMLParameters reads from XML and runs their extraction.
''' Init must run first, because it creates ObjectParam, which every other method uses. SetAccount
''' fills OwnerIdentification and Profile. RunExtract hands Profile to each record whose CanExtract
''' is true and gathers the status of each failed record in Status.
''' </summary>
Public Class clsExtract
    Public ObjectParam As clsXMLParameters
    Public XMLData As String
    Public OwnerIdentification As Guid
    Public Profile As Guid
    Public LogError As String
    Private FileConfig As String = Application.StartupPath & "\Service.xml"
    Public ObjectInXML As Collection
    Private StopExtract = False
    Public Status As String = ""

    Public Sub Init()
        ObjectParam = New clsXMLParameters
        ObjectInXML = ObjectParam.GetXMLCollection()
    End Sub

    Public Sub SetAccount()
        Try
            Call ObjectParam.SetAccount()
            OwnerIdentification = Me.ObjectParam.OwnerIdentification
            Profile = Me.ObjectParam.ProfileGUID
            If Profile <> Guid.Empty Then Call ObjectParam.SaveParameterService()
        Catch ex As Exception
            ObjectParam.ShowErrorMessage("Erreur 12", ex)
        End Try
    End Sub

    Public Sub ReloadXML()
        ObjectInXML = ObjectParam.GetXMLCollection()
    End Sub

    Public Sub ResetRecord(MyRecordID As Guid)
        Dim Current As Object
        For Each Current In ObjectInXML
            ' Records are late-bound, and every record whose RecordID matches is reset and
            ' reloaded, not only the first.
            If CType(Current.RecordID, Guid) = MyRecordID Then
                Current.ResetTimer()
                Current.loadXMLConfig(MyRecordID)
            End If
        Next
    End Sub

    Public Sub RunExtract()
        Dim oRecord As Object
        Dim MyMaxStatusLen As Integer
        For Each oRecord In ObjectInXML
            If oRecord.CanExtract Then
                oRecord.Profile = Profile
                oRecord.ReadCustomerData()
                If oRecord.bError Then
                    ' The newest error goes first, so older statuses are the ones the cap below
                    ' cuts off.
                    Status = vbCrLf & oRecord.Status & vbCrLf & Me.Status
                End If
                MyMaxStatusLen = 3000
                Try
                    If Status.Length > MyMaxStatusLen Then
                        ' The cut keeps 2999 characters, one below the cap, so a 3500-character
                        ' Status becomes 2999.
                        Status = Status.Substring(0, MyMaxStatusLen - 1)
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub
End Class
