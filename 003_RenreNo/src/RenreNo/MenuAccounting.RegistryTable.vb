Namespace RenreNo
    Partial Public Class MenuAccounting
        Inherits Form

        Private Function LoadRegistryTable(documentId As Guid,
                                           rangeStart As Integer,
                                           rangeEnd As Integer,
                                           secondRangeStart As Integer,
                                           secondRangeEnd As Integer,
                                           ByRef registryType As Library.DataAccess.RegistryType,
                                           typeCode As Integer,
                                           extended As Boolean) As Object

            Dim result As New DataTable
            Dim selRegFacture As String = Library.Texts.Get(347170)
            selRegFacture += Library.Texts.Get(347536)
            selRegFacture += Library.Texts.Get(347864)
            selRegFacture += Library.Texts.Get(348220)
            selRegFacture += Library.Texts.Get(348616)
            selRegFacture += Library.Texts.Get(348984)
            selRegFacture += Library.Texts.Get(349408)
            Dim extraJoins As String = ""
            extraJoins += Library.Texts.Get(349788)
            extraJoins += Library.Texts.Get(350130)
            Dim issuedFields As String = Library.Texts.Get(350514)
            Dim receivedFields As String = Library.Texts.Get(351464)
            Dim ledgerFields As String = Library.Texts.Get(352192)
            Dim summaryFields As String = Library.Texts.Get(353030)
            Dim receivedBriefQuery As String = Library.Texts.Get(353780)
            Dim issuedBriefQuery As String = Library.Texts.Get(357034)
            Dim journalQuery As String = Library.Texts.Get(360666)
            Dim receivedQuery As String = Library.Texts.Get(364088) & receivedFields & Library.Texts.Get(365316)
            Dim issuedQuery As String = Library.Texts.Get(367924) & issuedFields & Library.Texts.Get(369042)
            Dim ledgerQuery As String = Library.Texts.Get(372902) & ledgerFields & Library.Texts.Get(374394) & selRegFacture & Library.Texts.Get(376444)
            Dim archiveQuery As String = Library.Texts.Get(377058)
            Dim summaryQuery As String = Library.Texts.Get(381704) & summaryFields & Library.Texts.Get(382752) & extraJoins & Library.Texts.Get(384296)
            If CB_Fast.Checked Then issuedQuery = issuedQuery.Replace(Library.Texts.Get(385244), Library.Texts.Get(25895))

            While True
                Dim whereFacture As String = ""
                Dim whereExtra As String = ""
                Dim caseSelect As String

                If registryType = Library.DataAccess.RegistryType.IssuedMain Or
                    registryType = Library.DataAccess.RegistryType.IssuedType6 Or
                    registryType = Library.DataAccess.RegistryType.IssuedBrief5 Or
                    registryType = Library.DataAccess.RegistryType.IssuedBrief6 Or
                    registryType = Library.DataAccess.RegistryType.IssuedType8 Or
                    registryType = Library.DataAccess.RegistryType.IssuedType7 Then
                    If documentId <> Nothing Then
                        whereFacture = Library.Texts.Get(385834) & documentId.ToString() & Library.Texts.Get(3647)
                    Else
                        If CB_DeliverDate.Checked Then
                            whereFacture = Library.Texts.Get(385871) & rangeStart & Library.Texts.Get(386043) & rangeEnd
                        Else
                            whereFacture = Library.Texts.Get(156886) & rangeStart & Library.Texts.Get(156927) & rangeEnd _
                                & Library.Texts.Get(156966) & secondRangeStart & Library.Texts.Get(157003) & secondRangeEnd
                        End If
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            whereFacture &= Library.Texts.Get(386213) & CBDetailAccountFacture.SelectedValue
                            If CBDetailAccountFacture.Tag Is Nothing Then
                                whereFacture &= Library.Texts.Get(386248) & CBDetailAccountFacture.SelectedValue \ 10
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(386287) & CBDetailAccountFacture.Tag.ToString() & Library.Texts.Get(3647)
                            End If
                            whereFacture &= Library.Texts.Get(13310)
                        ElseIf CB_PSPFacture.Checked Then
                            whereFacture &= Library.Texts.Get(386324)
                        End If
                        If CBSeller.SelectedValue IsNot Nothing AndAlso CBSeller.SelectedValue IsNot DBNull.Value Then _
                            whereFacture &= Library.Texts.Get(386349) & CBSeller.SelectedValue
                        If CB_Status.SelectedValue IsNot Nothing AndAlso CB_Status.SelectedValue IsNot DBNull.Value Then _
                            whereFacture &= Library.Texts.Get(386390) & CB_Status.SelectedValue & Library.Texts.Get(386425) & CB_Status.SelectedValue & Library.Texts.Get(13310)
                        If FactureNumberTxt.Text.Replace(Library.Texts.Get(3402), "") <> "" Then
                            If IsNumeric(FactureNumberTxt.Text) Then
                                whereFacture = whereFacture & Library.Texts.Get(386466) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(386507) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(386556) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(386603) & FactureNumberTxt.Text & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(386650) _
                                    & FactureNumberTxt.Text.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274)) _
                                    & Library.Texts.Get(22166)
                            End If
                        End If
                        If CB_OfficialInvoiceRegistered.Visible AndAlso CB_Official.Checked Then
                            If CB_OfficialInvoiceRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(386842)
                            Else
                                whereFacture &= Library.Texts.Get(386879)
                            End If
                        End If
                        If CB_Reserved.Visible AndAlso CB_Reserved.Checked AndAlso CB_CB_ReservedYes.Visible Then
                            If CB_CB_ReservedYes.Checked Then
                                whereFacture &= Library.Texts.Get(386936)
                            Else
                                whereFacture &= Library.Texts.Get(386973)
                            End If
                        End If
                        If CB_Canceled.Visible AndAlso CB_Cancel_.Checked Then
                            If CB_Canceled.Checked Then
                                whereFacture &= Library.Texts.Get(145212)
                            Else
                                whereFacture &= Library.Texts.Get(387032)
                            End If
                        End If
                        If CB_Support.Visible Then
                            If CB_Support.Checked Then whereFacture &= Library.Texts.Get(387083)
                        End If
                        If CB_Buffer.Visible Then
                            If CB_Buffer.Checked Then whereFacture &= Library.Texts.Get(387184)
                        End If
                        If CB_Guaranty.Visible Then
                            If CB_Guaranty.Checked Then whereFacture &= Library.Texts.Get(387217)
                        End If
                        If CB_nonOfficial.Visible AndAlso CB_nonOfficial.Checked Then whereExtra &= Library.Texts.Get(387262)
                        If CB_StoreRegistered.Visible AndAlso CB_Store.Checked Then
                            If CB_StoreRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(387335)
                            Else
                                whereFacture &= Library.Texts.Get(387398)
                            End If
                        End If
                        If CB_Storable_.Visible AndAlso CB_Storable.Checked Then
                            If CB_Storable_.Checked Then
                                whereFacture &= Library.Texts.Get(387453)
                            Else
                                whereFacture &= Library.Texts.Get(387659)
                            End If
                        End If
                        If typeCode > 0 AndAlso Not CB_Support.Checked Then _
                            whereFacture = whereFacture & Library.Texts.Get(387857) & CStr(typeCode \ 10) _
                                & Library.Texts.Get(387912) & CStr(typeCode \ 10) & Library.Texts.Get(13310)
                        If CB_DocRegistered.Visible AndAlso CB_Docs.Checked Then
                            If CB_DocRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(387949)
                            Else
                                whereFacture &= Library.Texts.Get(388133)
                            End If
                        End If
                    End If

                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType5 Or
                    registryType = Library.DataAccess.RegistryType.ReceivedType6 Or
                    registryType = Library.DataAccess.RegistryType.ReceivedBrief5 Or
                    registryType = Library.DataAccess.RegistryType.ReceivedBrief6 Or
                    registryType = Library.DataAccess.RegistryType.ReceivedType8 Or
                    registryType = Library.DataAccess.RegistryType.ReceivedType7 Then
                    If documentId <> Nothing Then
                        whereFacture = Library.Texts.Get(388325) & documentId.ToString() & Library.Texts.Get(3647)
                    Else
                        whereFacture = Library.Texts.Get(158175) & rangeStart & Library.Texts.Get(158222) & rangeEnd _
                            & Library.Texts.Get(158267) & secondRangeStart & Library.Texts.Get(158310) & secondRangeEnd
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            If CBDetailAccountFacture.Tag Is Nothing Then
                                whereFacture &= Library.Texts.Get(158353) & CBDetailAccountFacture.SelectedValue \ 10 & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(388368) & CBDetailAccountFacture.Tag.ToString() & Library.Texts.Get(3647)
                            End If
                        End If
                        If CB_Canceled.Visible AndAlso CB_Cancel_.Checked Then
                            If CB_Canceled.Checked Then
                                whereFacture &= Library.Texts.Get(388407)
                            Else
                                whereFacture &= Library.Texts.Get(388438)
                            End If
                        End If
                        If CBSeller.SelectedValue IsNot Nothing AndAlso CBSeller.SelectedValue IsNot DBNull.Value Then _
                            whereFacture &= Library.Texts.Get(388489) & CBSeller.SelectedValue
                        If FactureNumberTxt.Text.Replace(Library.Texts.Get(3402), "") <> "" Then
                            If IsNumeric(FactureNumberTxt.Text) Then
                                whereFacture = whereFacture & Library.Texts.Get(388524) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(388571) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(388626) & FactureNumberTxt.Text & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(388679) _
                                    & FactureNumberTxt.Text.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274)) _
                                    & Library.Texts.Get(22166)
                            End If
                        End If
                        If CB_OfficialInvoiceRegistered.Visible AndAlso CB_Official.Checked Then
                            If CB_OfficialInvoiceRegistered.Checked Then whereFacture &= Library.Texts.Get(388871)
                        End If
                        If CB_StoreRegistered.Visible AndAlso CB_Store.Checked Then
                            If CB_StoreRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(388908)
                            Else
                                whereFacture &= Library.Texts.Get(388971)
                            End If
                        End If
                        If typeCode > 0 Then _
                            whereFacture = whereFacture & Library.Texts.Get(389026) & CStr(typeCode \ 10) _
                                & Library.Texts.Get(389065) & CStr(typeCode \ 10) & Library.Texts.Get(13310)
                        If CB_DocRegistered.Visible AndAlso CB_Docs.Checked Then
                            If CB_DocRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(389102)
                            Else
                                whereFacture &= Library.Texts.Get(389292)
                            End If
                        End If
                    End If

                ElseIf registryType = Library.DataAccess.RegistryType.Journal Then
                    If documentId <> Nothing Then
                        whereFacture = Library.Texts.Get(389490) & documentId.ToString() & Library.Texts.Get(3647)
                    Else
                        whereFacture = Library.Texts.Get(389527) & rangeStart & Library.Texts.Get(389568) & rangeEnd _
                            & Library.Texts.Get(389607) & secondRangeStart & Library.Texts.Get(389644) & secondRangeEnd
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            If CBDetailAccountFacture.Tag Is Nothing Then
                                whereFacture &= Library.Texts.Get(389681) & CBDetailAccountFacture.SelectedValue \ 10 & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(389825) & CBDetailAccountFacture.Tag.ToString() & Library.Texts.Get(3647)
                            End If
                        End If
                        If FactureNumberTxt.Text.Replace(Library.Texts.Get(3402), "") <> "" Then
                            If IsNumeric(FactureNumberTxt.Text) Then
                                whereFacture = whereFacture & Library.Texts.Get(389864) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(389905) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(389954) & FactureNumberTxt.Text & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(390001) _
                                    & FactureNumberTxt.Text.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274)) _
                                    & Library.Texts.Get(22166)
                            End If
                        End If
                        If CB_StoreRegistered.Visible AndAlso CB_Store.Checked Then
                            If CB_StoreRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(390193)
                            Else
                                whereFacture &= Library.Texts.Get(390252)
                            End If
                        End If
                        If typeCode > 0 Then _
                            whereFacture = whereFacture & Library.Texts.Get(390303) & CStr(typeCode \ 10) _
                                & Library.Texts.Get(390342) & CStr(typeCode \ 10) & Library.Texts.Get(13310)
                        If CB_Reserved.Visible AndAlso CB_Reserved.Checked AndAlso CB_CB_ReservedYes.Visible Then
                            If CB_CB_ReservedYes.Checked Then
                                whereFacture &= Library.Texts.Get(390379)
                            Else
                                whereFacture &= Library.Texts.Get(390412)
                            End If
                        End If
                    End If

                ElseIf registryType = Library.DataAccess.RegistryType.Ledger Then
                    If documentId <> Nothing Then
                        whereFacture = Library.Texts.Get(390467) & documentId.ToString() & Library.Texts.Get(3647)
                    Else
                        If CB_StoreRegistered.Visible AndAlso CB_StoreRegistered.Checked Then
                            whereFacture = Library.Texts.Get(390514) & rangeStart & Library.Texts.Get(390561) & rangeEnd _
                                & Library.Texts.Get(390606) & secondRangeStart & Library.Texts.Get(390653) & secondRangeEnd
                        Else
                            whereFacture = Library.Texts.Get(390700) & rangeStart & Library.Texts.Get(390751) & rangeEnd _
                                & Library.Texts.Get(390606) & secondRangeStart & Library.Texts.Get(390653) & secondRangeEnd
                        End If
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            whereFacture &= Library.Texts.Get(390800) & CBDetailAccountFacture.SelectedValue
                            If CBDetailAccountFacture.Tag Is Nothing Then
                                whereFacture &= Library.Texts.Get(390849) & CBDetailAccountFacture.SelectedValue \ 10 & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(390997) & CBDetailAccountFacture.Tag.ToString() & Library.Texts.Get(3647)
                            End If
                            whereFacture &= Library.Texts.Get(13310)
                        End If
                        If CBSeller.SelectedValue IsNot Nothing AndAlso CBSeller.SelectedValue IsNot DBNull.Value Then _
                            whereFacture &= Library.Texts.Get(391040) & CBSeller.SelectedValue
                        If FactureNumberTxt.Text.Replace(Library.Texts.Get(3402), "") <> "" Then
                            If IsNumeric(FactureNumberTxt.Text) Then
                                whereFacture = whereFacture & Library.Texts.Get(391087) & FactureNumberTxt.Text
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(391136) _
                                    & FactureNumberTxt.Text.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274)) _
                                    & Library.Texts.Get(22166)
                            End If
                        End If
                        If CB_Official.Visible Then
                            If CB_Official.Checked Then
                                whereFacture &= Library.Texts.Get(391334)
                            ElseIf CB_nonOfficial.Checked Then
                                whereFacture &= Library.Texts.Get(391377)
                            End If
                        End If
                        If CB_OfficialInvoiceRegistered.Visible AndAlso CB_Official.Checked Then
                            If CB_OfficialInvoiceRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(391440)
                            Else
                                whereFacture &= Library.Texts.Get(391622)
                            End If
                        End If
                        If CB_Canceled.Visible AndAlso CB_Cancel_.Checked Then
                            If CB_Canceled.Checked Then
                                whereFacture &= Library.Texts.Get(391812)
                            Else
                                whereFacture &= Library.Texts.Get(391849)
                            End If
                        End If
                        If CB_Reserved.Visible AndAlso CB_Reserved.Checked AndAlso CB_CB_ReservedYes.Visible Then
                            If CB_CB_ReservedYes.Checked Then
                                whereFacture &= Library.Texts.Get(391906)
                            Else
                                whereFacture &= Library.Texts.Get(391945)
                            End If
                        End If
                        If CB_Support.Visible Then
                            If CB_Support.Checked Then whereFacture &= Library.Texts.Get(392006)
                        End If
                        If CB_DocRegistered.Visible AndAlso CB_Docs.Checked Then
                            If CB_DocRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(392047)
                            Else
                                whereFacture &= Library.Texts.Get(392193)
                            End If
                        End If
                        If CB_StoreRegistered.Visible AndAlso CB_Store.Checked Then
                            If CB_StoreRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(392347)
                            Else
                                whereFacture &= Library.Texts.Get(392410)
                            End If
                        End If
                        If typeCode > 0 AndAlso Not CB_Support.Checked Then _
                            whereFacture = whereFacture & Library.Texts.Get(392465) & CStr(typeCode \ 10) _
                                & Library.Texts.Get(392510) & CStr(typeCode \ 10) & Library.Texts.Get(13310)
                        If CLB_Included.CheckedItems.Count > 0 Then
                            For i As Integer = 0 To CLB_Included.CheckedItems.Count - 1
                                Dim lowFlag As Integer = CInt(2 ^ CLB_Included.CheckedIndices(i))
                                Dim highFlag As Integer = CInt(2 ^ (CLB_Included.CheckedIndices(i) + 1))
                                whereFacture = whereFacture & Library.Texts.Get(392553) & highFlag & Library.Texts.Get(392596) & lowFlag & Library.Texts.Get(392601)
                            Next
                        End If
                    End If

                ElseIf registryType = Library.DataAccess.RegistryType.Archive Then
                    If documentId <> Nothing Then
                        whereFacture = Library.Texts.Get(392608) & documentId.ToString() & Library.Texts.Get(3647)
                    Else
                        whereFacture = Library.Texts.Get(392657) & rangeStart & Library.Texts.Get(392726) & rangeEnd _
                            & Library.Texts.Get(392793) & secondRangeStart & Library.Texts.Get(392858) & secondRangeEnd
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            If CBDetailAccountFacture.Tag Is Nothing Then
                                whereFacture &= Library.Texts.Get(392923) & CBDetailAccountFacture.SelectedValue \ 10 & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(393075) & CBDetailAccountFacture.Tag.ToString() & Library.Texts.Get(3647)
                            End If
                        End If
                        If FactureNumberTxt.Text.Replace(Library.Texts.Get(3402), "") <> "" Then
                            If IsNumeric(FactureNumberTxt.Text) Then
                                whereFacture = whereFacture & Library.Texts.Get(393122) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(393191) & FactureNumberTxt.Text _
                                    & Library.Texts.Get(393264) & FactureNumberTxt.Text & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(393313) _
                                    & FactureNumberTxt.Text.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274)) _
                                    & Library.Texts.Get(22166)
                            End If
                        End If
                        If CB_Reserved.Visible AndAlso CB_Reserved.Checked AndAlso CB_CB_ReservedYes.Visible Then
                            If CB_CB_ReservedYes.Checked Then
                                whereFacture &= Library.Texts.Get(393513)
                            Else
                                whereFacture &= Library.Texts.Get(393578)
                            End If
                        End If
                        If CB_DocRegistered.Visible AndAlso CB_Docs.Checked Then
                            If CB_DocRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(393643)
                            Else
                                whereFacture &= Library.Texts.Get(393704)
                            End If
                        End If
                        If CB_Canceled.Visible AndAlso CB_Cancel_.Checked Then
                            If CB_Canceled.Checked Then
                                whereFacture &= Library.Texts.Get(393765)
                            Else
                                whereFacture &= Library.Texts.Get(393804)
                            End If
                        End If
                        If CB_StoreRegistered.Visible AndAlso CB_Store.Checked Then
                            If CB_StoreRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(393863)
                            Else
                                whereFacture &= Library.Texts.Get(393928)
                            End If
                        End If
                        If CB_OfficialInvoiceRegistered.Visible AndAlso CB_Official.Checked Then
                            If CB_OfficialInvoiceRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(393985)
                            Else
                                whereFacture &= Library.Texts.Get(394050)
                            End If
                        End If
                        If CB_Support.Checked Then whereFacture &= Library.Texts.Get(394115)
                        If typeCode > 0 Then _
                            whereFacture = whereFacture & Library.Texts.Get(394291) & CStr(typeCode \ 10) _
                                & Library.Texts.Get(394338) & CStr(typeCode \ 10) & Library.Texts.Get(13310)
                    End If

                ElseIf registryType = Library.DataAccess.RegistryType.Summary Then
                    If documentId <> Nothing Then
                        whereFacture = Library.Texts.Get(394383) & documentId.ToString() & Library.Texts.Get(3647)
                    Else
                        whereFacture = Library.Texts.Get(394428) & rangeStart & Library.Texts.Get(394477) & rangeEnd
                        If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                            If CBDetailAccountFacture.Tag Is Nothing Then
                                whereFacture &= Library.Texts.Get(394524) & CBDetailAccountFacture.SelectedValue \ 10 & Library.Texts.Get(13310)
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(394670) & CBDetailAccountFacture.Tag.ToString() & Library.Texts.Get(3647)
                            End If
                        End If
                        If CBSeller.SelectedValue IsNot Nothing AndAlso CBSeller.SelectedValue IsNot DBNull.Value Then _
                            whereFacture &= Library.Texts.Get(394711) & CBSeller.SelectedValue
                        If FactureNumberTxt.Text.Replace(Library.Texts.Get(3402), "") <> "" Then
                            If IsNumeric(FactureNumberTxt.Text) Then
                                whereFacture = whereFacture & Library.Texts.Get(394754) & FactureNumberTxt.Text
                            Else
                                whereFacture = whereFacture & Library.Texts.Get(394801) _
                                    & FactureNumberTxt.Text.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274)) _
                                    & Library.Texts.Get(22166)
                            End If
                        End If
                        If CB_Official.Visible Then
                            If CB_Official.Checked Then whereFacture &= Library.Texts.Get(394995)
                        End If
                        If CB_StoreRegistered.Visible Then
                            If CB_StoreRegistered.Checked Then
                                whereFacture &= Library.Texts.Get(395034)
                            Else
                                whereFacture &= Library.Texts.Get(395095)
                            End If
                        End If
                        If typeCode > 0 Then whereFacture = whereFacture & Library.Texts.Get(395148) & CStr(typeCode \ 10)
                    End If
                End If

                If searchField IsNot Nothing AndAlso searchField <> "" AndAlso searchValue IsNot Nothing AndAlso searchValue <> "" Then
                    If searchField = Library.Texts.Get(8896) Then
                        Dim searchText As String = searchValue.Replace(Library.Texts.Get(124265), Library.Texts.Get(124268)).Replace(Library.Texts.Get(124271), Library.Texts.Get(124274))
                        If registryType = Library.DataAccess.RegistryType.IssuedMain Or
                            registryType = Library.DataAccess.RegistryType.IssuedType6 Or
                            registryType = Library.DataAccess.RegistryType.IssuedType8 Or
                            registryType = Library.DataAccess.RegistryType.IssuedType7 Or
                            registryType = Library.DataAccess.RegistryType.IssuedBrief5 Or
                            registryType = Library.DataAccess.RegistryType.IssuedBrief6 Then
                            whereFacture = whereFacture & Library.Texts.Get(395187) & searchText & Library.Texts.Get(22166)
                        ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType5 Or
                            registryType = Library.DataAccess.RegistryType.ReceivedType6 Or
                            registryType = Library.DataAccess.RegistryType.ReceivedType8 Or
                            registryType = Library.DataAccess.RegistryType.ReceivedType7 Or
                            registryType = Library.DataAccess.RegistryType.ReceivedBrief5 Or
                            registryType = Library.DataAccess.RegistryType.ReceivedBrief6 Then
                            whereFacture = whereFacture & Library.Texts.Get(395375) & searchText & Library.Texts.Get(22166)
                        ElseIf registryType = Library.DataAccess.RegistryType.Journal Then
                            whereFacture = whereFacture & Library.Texts.Get(395563) & searchText & Library.Texts.Get(22166)
                        ElseIf registryType = Library.DataAccess.RegistryType.Ledger Then
                            whereFacture = whereFacture & Library.Texts.Get(395751) & searchText & Library.Texts.Get(22166)
                        ElseIf registryType = Library.DataAccess.RegistryType.Archive Then
                            whereFacture = whereFacture & Library.Texts.Get(395945) & searchText & Library.Texts.Get(22166)
                        ElseIf registryType = Library.DataAccess.RegistryType.Summary Then
                            whereFacture = whereFacture & Library.Texts.Get(396141) & searchText & Library.Texts.Get(22166)
                        End If
                    ElseIf searchField = Library.Texts.Get(396331) Or
                        searchField = Library.Texts.Get(396344) Or
                        searchField = Library.Texts.Get(304403) Then
                        If Not IsNumeric(searchValue) Then
                        ElseIf registryType = Library.DataAccess.RegistryType.IssuedMain Or
                            registryType = Library.DataAccess.RegistryType.IssuedType6 Then
                            whereExtra = Library.Texts.Get(396367) & searchValue
                        ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType5 Or
                            registryType = Library.DataAccess.RegistryType.ReceivedType6 Then
                            whereExtra = Library.Texts.Get(396438) & searchValue
                        End If
                    ElseIf searchField = Library.Texts.Get(304447) Then
                    ElseIf searchField = Library.Texts.Get(193972) Then
                        If registryType = Library.DataAccess.RegistryType.Ledger AndAlso IsNumeric(searchValue) Then whereFacture = whereFacture & Library.Texts.Get(396509) & searchValue
                    ElseIf searchField = Library.Texts.Get(304114) Then
                        If registryType = Library.DataAccess.RegistryType.Archive AndAlso IsNumeric(searchValue) Then whereFacture = whereFacture & Library.Texts.Get(391087) & searchValue
                    End If
                End If

                caseSelect = Library.Texts.Get(396558)
                If registryType = Library.DataAccess.RegistryType.IssuedMain Then
                    Dim groupClause As String = Library.Texts.Get(397128)
                    If extended Then
                        whereFacture &= Library.Texts.Get(145590)
                        If typeCode = 0 Or typeCode Mod 10 = 1 Then _
                            whereFacture = whereFacture & Library.Texts.Get(398722) & CStr(7) & Library.Texts.Get(398763) & CStr(5) & Library.Texts.Get(13310)
                    ElseIf CB_Support.Visible AndAlso CB_Support.Checked Then
                        whereFacture &= Library.Texts.Get(145590)
                    Else
                        whereFacture &= Library.Texts.Get(398800)
                        If typeCode = 0 Or typeCode Mod 10 = 1 Then whereFacture = whereFacture & Library.Texts.Get(398919) & CStr(5)
                    End If
                    If CB_Fast.Checked Then
                        result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedQuery & Library.Texts.Get(398958) & caseSelect & Library.Texts.Get(399302) & whereFacture & groupClause & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                    Else
                        result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedQuery & Library.Texts.Get(399802) & caseSelect & Library.Texts.Get(399302) & whereFacture & groupClause & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                    End If
                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType5 Then
                    Dim groupClause As String = Library.Texts.Get(400580)
                    whereFacture = whereFacture & Library.Texts.Get(158542) & CStr(5) & Library.Texts.Get(158619)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & receivedQuery & Library.Texts.Get(401420) & whereFacture & groupClause & whereExtra & Library.Texts.Get(402074), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.IssuedType6 Then
                    Dim groupClause As String = Library.Texts.Get(402173)
                    whereFacture = whereFacture & Library.Texts.Get(157223) & CStr(6) & Library.Texts.Get(145590)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedQuery & Library.Texts.Get(403767) & caseSelect & Library.Texts.Get(399302) & whereFacture & groupClause & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType6 Then
                    Dim groupClause As String = Library.Texts.Get(400580)
                    whereFacture = whereFacture & Library.Texts.Get(158542) & CStr(6) & Library.Texts.Get(158619)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & receivedQuery & Library.Texts.Get(401420) & whereFacture & groupClause & whereExtra & Library.Texts.Get(402074), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.Journal Then
                    Dim groupClause As String = Library.Texts.Get(404485)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & journalQuery & Library.Texts.Get(404975) & whereFacture & groupClause & whereExtra & Library.Texts.Get(405291), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.IssuedBrief5 Then
                    whereFacture = whereFacture & Library.Texts.Get(160439) & CStr(5) & Library.Texts.Get(145590)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedBriefQuery & Library.Texts.Get(405378) & whereFacture & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.IssuedBrief6 Then
                    whereFacture = whereFacture & Library.Texts.Get(160439) & CStr(6) & Library.Texts.Get(145590)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedBriefQuery & Library.Texts.Get(405790) & whereFacture & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedBrief5 Then
                    whereFacture = whereFacture & Library.Texts.Get(160710) & CStr(5) & Library.Texts.Get(158619)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & receivedBriefQuery & Library.Texts.Get(406200) & whereFacture & whereExtra & Library.Texts.Get(402074), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedBrief6 Then
                    whereFacture = whereFacture & Library.Texts.Get(160710) & CStr(6) & Library.Texts.Get(158619)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & receivedBriefQuery & Library.Texts.Get(406504) & whereFacture & whereExtra & Library.Texts.Get(402074), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.IssuedType7 Then
                    Dim groupClause As String = Library.Texts.Get(402173)
                    whereFacture = whereFacture & Library.Texts.Get(157223) & CStr(7) & Library.Texts.Get(145590)
                    If CB_Fast.Checked Then
                        result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedQuery & Library.Texts.Get(398958) & caseSelect & Library.Texts.Get(399302) & whereFacture & groupClause & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                    Else
                        result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedQuery & Library.Texts.Get(399802) & caseSelect & Library.Texts.Get(399302) & whereFacture & groupClause & whereExtra & Library.Texts.Get(146304), True, False, False, 60, False, False)
                    End If
                ElseIf registryType = Library.DataAccess.RegistryType.IssuedType8 Then
                    Dim groupClause As String = Library.Texts.Get(402173)
                    whereFacture = whereFacture & Library.Texts.Get(398919) & CStr(8)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & issuedQuery & Library.Texts.Get(403767) & caseSelect & Library.Texts.Get(399302) & whereFacture & groupClause & whereExtra & Library.Texts.Get(157618), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType7 Then
                    Dim groupClause As String = Library.Texts.Get(400580)
                    whereFacture = whereFacture & Library.Texts.Get(158542) & CStr(7) & Library.Texts.Get(158619)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & receivedQuery & Library.Texts.Get(406810) & whereFacture & groupClause & whereExtra & Library.Texts.Get(159088), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.ReceivedType8 Then
                    Dim groupClause As String = Library.Texts.Get(400580)
                    whereFacture = whereFacture & Library.Texts.Get(407466) & CStr(8)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & receivedQuery & Library.Texts.Get(406810) & whereFacture & groupClause & whereExtra & Library.Texts.Get(159088), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.Ledger Then
                    Dim groupClause As String = Library.Texts.Get(407511)
                    whereFacture &= Library.Texts.Get(409077)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & ledgerQuery & Library.Texts.Get(409164) & whereFacture & groupClause & whereExtra & Library.Texts.Get(409804), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.Archive Then
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & archiveQuery & Library.Texts.Get(409911) & whereFacture & Library.Texts.Get(410243), True, False, False, 60, False, False)
                ElseIf registryType = Library.DataAccess.RegistryType.Summary Then
                    Dim groupClause As String = Library.Texts.Get(410387)
                    result = Library.DataAccess.Query(Library.Texts.Get(38052) & summaryQuery & Library.Texts.Get(411479) & whereFacture & groupClause & whereExtra & Library.Texts.Get(411997), True, False, False, 60, False, False)
                End If

                If Not ((documentId <> Nothing AndAlso result.Rows.Count = 0) And registryType < 13) Then
                    Exit While
                End If
                registryType += 1
            End While
            Return result
        End Function
    End Class
End Namespace
