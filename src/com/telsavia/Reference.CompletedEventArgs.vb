Option Strict Off
Option Explicit On

Namespace com.telsavia

    ' The event-argument types that the Completed delegates of Reference.Delegates.vb name;
    ' nothing raises those events, so the types carry no members.

    Public Class mpCheckDuplicateUserCompletedEventArgs
    End Class

    ''' <summary>
    ''' Like each class in this namespace, it has no Inherits clause, so it derives directly from
    ''' Object rather than System.EventArgs, and the compiler gives it a public parameterless
    ''' constructor as its only constructor.
    ''' </summary>
    Public Class mpCheckLicenceAndReturnPRjTypeCompletedEventArgs
    End Class

    Public Class mpConstrCompletedEventArgs
    End Class

    Public Class mpGetAdminAppPermissionCompletedEventArgs
    End Class

    ''' <summary>
    ''' This type and the Dlnd Ordapp and Download types just below are distinct, unrelated classes
    ''' despite the shared name stem, so a value of one cannot be passed where another is declared.
    ''' </summary>
    Public Class mpMoveFileToProcessAfterDlndCompletedEventArgs
    End Class

    Public Class mpMoveFileToProcessAfterDlndOrdappCompletedEventArgs
    End Class

    Public Class mpMoveFileToProcessAfterDownloadCompletedEventArgs
    End Class

    Public Class mpOrderNotificationToXMLCompletedEventArgs
    End Class

    Public Class mpReturnAllSMSAllotmentDetailCompletedEventArgs
    End Class

    Public Class mpReturnCompanyDetailsCompletedEventArgs
    End Class

    Public Class mpReturnCurrentAllowmentCompletedEventArgs
    End Class

    Public Class mpReturnEcomWebsiteCompletedEventArgs
    End Class

    Public Class mpReturnLinkAndFileNameAccordintToPrjTypeCompletedEventArgs
    End Class

    Public Class mpReturnOneSMSAllotmentDetailCompletedEventArgs
    End Class

    Public Class mpReturnSMSAllotCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsAllOthCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsCreditCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsDebitCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsFromAllOthCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsFromXMlCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsFromXMlWithNameCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsGroupCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsGroupOthCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsJournalCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsMoneyCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsOperatorCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsPartyCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsPartyOthCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsProductCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsProductOthCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsPurchaseCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsSalesOperatorCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsStockCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsStockOthCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsTransferinCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsTransferoutCompletedEventArgs
    End Class

    Public Class mpReturnTableDetailsVoucherCompletedEventArgs
    End Class

    Public Class mpReturnTotalNoOfSmsAllocatedCompletedEventArgs
    End Class

    Public Class mpReturnTotalNoOfSmsConsumedCompletedEventArgs
    End Class

    Public Class mpReturnTotalNoOfSmsRemainCompletedEventArgs
    End Class

    Public Class mpReturnTotalNoOfSmsUsedCompletedEventArgs
    End Class

    Public Class mpSendSMSAndMailFromClientCompletedEventArgs
    End Class

    Public Class mpUploadMoneyreciptToXMLCompletedEventArgs
    End Class

    ''' <summary>
    ''' The _051116 suffix makes this a separate type from the one above it, so members added to
    ''' either one do not appear on the other.
    ''' </summary>
    Public Class mpUploadMoneyreciptToXML_051116CompletedEventArgs
    End Class

    Public Class mpUploadOrderToDatabaseCompletedEventArgs
    End Class

    Public Class mpUploadOrderToXMLCompletedEventArgs
    End Class

    Public Class mpUploadOrderToXMLWithBatchAndTaxdiscountCompletedEventArgs
    End Class

    Public Class mpUploadOrderToXMLWithBatchAndTaxdiscountSchemeCompletedEventArgs
    End Class

    Public Class mpUploadOrderToXMLWithBatchCompletedEventArgs
    End Class

    Public Class mpUploadPOrderToXMLWithBatchAndTaxdiscountSchemeCompletedEventArgs
    End Class

    ''' <summary>
    ''' It sits in the same namespace as the rest even though its name does not begin with mp, so
    ''' code reaches it through the same namespace import as the other types.
    ''' </summary>
    Public Class pmsGetSizeInformationForCloudCompletedEventArgs
    End Class
End Namespace
