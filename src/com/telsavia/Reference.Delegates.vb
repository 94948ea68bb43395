Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.telsavia
    
    ''' <summary>
    ''' The web reference tool produces this file from the service description, so hand edits here
    ''' are lost when the reference is updated. Make changes in the service or in code outside this
    ''' file. Each delegate is the handler signature for one operation's Completed event. It uses
    ''' the usual (sender As Object, e As ...) shape so handlers can be attached with AddHandler or
    ''' Handles.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub pmsGetLicInformationCompletedEventHandler(ByVal sender As Object, ByVal e As pmsGetLicInformationCompletedEventArgs)
    
    ''' <summary>
    ''' Each delegate names its own EventArgs type. Two delegates with the same shape are still
    ''' distinct types, so a handler variable of one type cannot be assigned to the other's event
    ''' without a conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub pmsUpdateDownlmCompletedEventHandler(ByVal sender As Object, ByVal e As pmsUpdateDownlmCompletedEventArgs)
    
    ''' <summary>
    ''' Visual Basic's relaxed delegate conversion lets AddressOf bind a Sub with no parameters at
    ''' all to this delegate. That suits a handler that only needs to know the call finished and
    ''' never reads sender or e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub pmsGetSizeInformationForCloudCompletedEventHandler(ByVal sender As Object, ByVal e As pmsGetSizeInformationForCloudCompletedEventArgs)
    
    ''' <summary>
    ''' Because sender is declared As Object, a handler that needs the object that raised the event
    ''' must cast it with DirectCast or TryCast before calling any of its members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpConstrCompletedEventHandler(ByVal sender As Object, ByVal e As mpConstrCompletedEventArgs)
    
    ''' <summary>
    ''' A Delegate Sub returns nothing, so a handler cannot hand a value back to whoever raises the
    ''' event. Results read from e must be stored in a field or passed on from inside the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpWriteToTextFileCompletedEventHandler(ByVal sender As Object, ByVal e As mpWriteToTextFileCompletedEventArgs)
    
    ''' <summary>
    ''' When several handlers are attached to one event of this type, invoking it runs them one
    ''' after another, in the order they were attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpOpActiveStatusCompletedEventHandler(ByVal sender As Object, ByVal e As mpOpActiveStatusCompletedEventArgs)
    
    ''' <summary>
    ''' If a handler in the invocation list throws, the handlers attached after it do not run. The
    ''' exception goes back to the code that raised the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpOpActiveAndOtpStatusCompletedEventHandler(ByVal sender As Object, ByVal e As mpOpActiveAndOtpStatusCompletedEventArgs)
    
    ''' <summary>
    ''' RemoveHandler detaches only a delegate equal to the attached one, meaning the same method on
    ''' the same instance. A lambda written out a second time is a new delegate, so it has to be
    ''' kept in a variable to be removed later.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpSendMailAdmin1AllCompletedEventHandler(ByVal sender As Object, ByVal e As mpSendMailAdmin1AllCompletedEventArgs)
    
    ''' <summary>
    ''' A delegate type raises nothing by itself. It only fixes the signature that an event declared
    ''' with this type will accept.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReadValidSMSGatewayLinkCompletedEventHandler(ByVal sender As Object, ByVal e As mpReadValidSMSGatewayLinkCompletedEventArgs)
    
    ''' <summary>
    ''' mpSendSMSAll and mpSendSMS on the next delegate complete through different types. Each needs
    ''' a handler whose e matches its own EventArgs class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpSendSMSAllCompletedEventHandler(ByVal sender As Object, ByVal e As mpSendSMSAllCompletedEventArgs)
    
    ''' <summary>
    ''' A method that declares e As Object widens from this e type, so AddressOf can bind it here
    ''' and to other delegates in this namespace. Inside, TypeOf e Is ... tells the operations
    ''' apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpSendSMSCompletedEventHandler(ByVal sender As Object, ByVal e As mpSendSMSCompletedEventArgs)
    
    ''' <summary>
    ''' EventHandler(Of mpSendSMSAndMailFromClientCompletedEventArgs) is a different delegate type
    ''' from this one. A variable of that type must be converted, for example with AddressOf
    ''' variable.Invoke, before AddHandler accepts it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpSendSMSAndMailFromClientCompletedEventHandler(ByVal sender As Object, ByVal e As mpSendSMSAndMailFromClientCompletedEventArgs)
    
    ''' <summary>
    ''' mpSendSMSAndMailFromClient and this _Old variant are separate operations with separate
    ''' handler types. Moving a caller from one to the other means changing both the call and the
    ''' handler's e parameter type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpSendSMSAndMailFromClient_OldCompletedEventHandler(ByVal sender As Object, ByVal e As mpSendSMSAndMailFromClient_OldCompletedEventArgs)
    
    ''' <summary>
    ''' Visual Basic ignores case, so callers may write this name in any casing. The type name
    ''' stored in the assembly keeps the exact spelling shown, and case-sensitive lookups such as
    ''' reflection by name or other languages must match it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnLinkAndFileNameAccordintToPrjTypeCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnLinkAndFileNameAccordintToPrjTypeCompletedEventArgs)
    
    ''' <summary>
    ''' A lambda given to AddHandler for an event of this type can leave out parameter types. Visual
    ''' Basic infers sender As Object and e As mpGetAdminAppPermissionCompletedEventArgs from the
    ''' delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpGetAdminAppPermissionCompletedEventHandler(ByVal sender As Object, ByVal e As mpGetAdminAppPermissionCompletedEventArgs)
    
    ''' <summary>
    ''' A field of this delegate type starts as Nothing, and invoking it directly then throws
    ''' NullReferenceException. RaiseEvent on an event with no handlers attached does nothing
    ''' instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnEcomWebsiteCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnEcomWebsiteCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTotalNoOfSmsRemain and the next three TotalNoOfSms delegates each use a separate e
    ''' type. One strongly typed handler cannot serve all four.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTotalNoOfSmsRemainCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTotalNoOfSmsRemainCompletedEventArgs)
    
    ''' <summary>
    ''' When totals from several of these operations are shown together, the display can only be
    ''' built after each relevant handler has run. No order between their completions follows from
    ''' these declarations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTotalNoOfSmsConsumedCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTotalNoOfSmsConsumedCompletedEventArgs)
    
    ''' <summary>
    ''' Delegates are immutable. Attaching another handler to an event of this type builds a new
    ''' combined delegate rather than changing the existing one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTotalNoOfSmsAllocatedCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTotalNoOfSmsAllocatedCompletedEventArgs)
    
    ''' <summary>
    ''' The e object reaches every handler in the invocation list as the same reference. Any change
    ''' a handler makes to its settable state, if it has any, is seen by the handlers that run after
    ''' it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTotalNoOfSmsUsedCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTotalNoOfSmsUsedCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnSMSAllot, mpReturnAllSMSAllotmentDetail and mpReturnOneSMSAllotmentDetail complete
    ''' through three distinct delegate types. Switching a caller between them means changing the
    ''' handler's e type too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnSMSAllotCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnSMSAllotCompletedEventArgs)
    
    ''' <summary>
    ''' Attaching an instance method keeps that instance reachable for as long as the event source
    ''' holds the delegate. A short-lived object attached to a long-lived source should detach with
    ''' RemoveHandler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnAllSMSAllotmentDetailCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnAllSMSAllotmentDetailCompletedEventArgs)
    
    ''' <summary>
    ''' Calling AddHandler twice with the same method makes it run twice for each raise.
    ''' RemoveHandler takes away only one of those attachments per call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnOneSMSAllotmentDetailCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnOneSMSAllotmentDetailCompletedEventArgs)
    
    ''' <summary>
    ''' mpUpdateExtraInfoLic, Mob, Email and MobEmail are four separate completion types. A handler
    ''' written for one will not attach to another's event without a conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUpdateExtraInfoLicCompletedEventHandler(ByVal sender As Object, ByVal e As mpUpdateExtraInfoLicCompletedEventArgs)
    
    ''' <summary>
    ''' Both parameters are ByVal. Assigning a new object to e inside a handler changes only that
    ''' handler's local copy and is not seen by later handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUpdateExtraInfoMobCompletedEventHandler(ByVal sender As Object, ByVal e As mpUpdateExtraInfoMobCompletedEventArgs)
    
    ''' <summary>
    ''' The Handles clause needs a WithEvents variable whose type declares an event of this delegate
    ''' type. Without WithEvents, only AddHandler can attach the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUpdateExtraInfoEmailCompletedEventHandler(ByVal sender As Object, ByVal e As mpUpdateExtraInfoEmailCompletedEventArgs)
    
    ''' <summary>
    ''' Whether mpUpdateExtraInfoMobEmail's handler receives the same e type as mpUpdateExtraInfoMob
    ''' or mpUpdateExtraInfoEmail is decided by the declaration here. It names its own EventArgs
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUpdateExtraInfoMobEmailCompletedEventHandler(ByVal sender As Object, ByVal e As mpUpdateExtraInfoMobEmailCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsFromAllOth, mpReturnTableDetailsFromXMl and its WithName variant each
    ''' complete through their own delegate and e type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsFromAllOthCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsFromAllOthCompletedEventArgs)
    
    ''' <summary>
    ''' Invoking a delegate of this type calls its handlers synchronously on the calling thread. The
    ''' invocation does not return until every attached handler has finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsFromXMlCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsFromXMlCompletedEventArgs)
    
    ''' <summary>
    ''' A handler for mpReturnTableDetailsFromXMlWithName must take
    ''' mpReturnTableDetailsFromXMlWithNameCompletedEventArgs. The FromXMl args type on the line
    ''' above does not bind here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsFromXMlWithNameCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsFromXMlWithNameCompletedEventArgs)
    
    ''' <summary>
    ''' GeneratedCodeAttribute records the generating tool's name and a version string. It does not
    ''' change how the delegate behaves at run time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpMoveFileToProcessAfterDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As mpMoveFileToProcessAfterDownloadCompletedEventArgs)
    
    ''' <summary>
    ''' mpMoveFileToProcessAfterDownload, mpMoveFileToProcessAfterDlnd and
    ''' mpMoveFileToProcessAfterDlndOrdapp each have their own handler type. Code that reacts to all
    ''' three needs one handler per type, or a method whose e parameter is wide enough for each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpMoveFileToProcessAfterDlndCompletedEventHandler(ByVal sender As Object, ByVal e As mpMoveFileToProcessAfterDlndCompletedEventArgs)
    
    ''' <summary>
    ''' An event raised before AddHandler runs is not replayed to handlers attached later. The
    ''' handler for this operation has to be attached before the call is started.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpMoveFileToProcessAfterDlndOrdappCompletedEventHandler(ByVal sender As Object, ByVal e As mpMoveFileToProcessAfterDlndOrdappCompletedEventArgs)
    
    ''' <summary>
    ''' A refresh loop that calls AddHandler with the same method on each pass runs that method once
    ''' more for every extra attachment, each time the event is raised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsMasterAutoRefreshCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsMasterAutoRefreshCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsMasterAutoRefresh and this "1" variant complete through different
    ''' delegate types. A handler written for one will not attach to the other's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsMasterAutoRefresh1CompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsMasterAutoRefresh1CompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsTransactionAutoRefresh's handler cannot be reused for
    ''' mpReturnTableDetailsTransactionDetailAutoRefresh unless its e parameter is wide enough for
    ''' both EventArgs types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsTransactionAutoRefreshCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsTransactionAutoRefreshCompletedEventArgs)
    
    ''' <summary>
    ''' The same rule applies to mpReturnTableDetailsTransactionAutoRefresh and its "1" variant:
    ''' each needs a handler whose e parameter matches its own EventArgs type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsTransactionAutoRefresh1CompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsTransactionAutoRefresh1CompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsTransactionDetailAutoRefresh has its own e type, separate from the
    ''' Transaction and Transaction1 delegates above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsTransactionDetailAutoRefreshCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsTransactionDetailAutoRefreshCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsOthMasterAutoRefresh is distinct from both MasterAutoRefresh delegates.
    ''' Handlers for the three cannot be swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsOthMasterAutoRefreshCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsOthMasterAutoRefreshCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsStockOth and mpReturnTableDetailsStock further down are separate
    ''' operations with separate handler types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsStockOthCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsStockOthCompletedEventArgs)
    
    ''' <summary>
    ''' The same split holds for mpReturnTableDetailsPartyOth and mpReturnTableDetailsParty: each
    ''' event accepts only a handler shaped for its own EventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsPartyOthCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsPartyOthCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsProductOth and mpReturnTableDetailsProduct likewise complete through
    ''' different delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsProductOthCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsProductOthCompletedEventArgs)
    
    ''' <summary>
    ''' A handler for mpReturnTableDetailsMoney receives its own args type. Sharing it with other
    ''' TableDetails operations needs a widened e parameter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsMoneyCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsMoneyCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsGroup and mpReturnTableDetailsGroupOth on the next delegate are separate
    ''' types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsGroupCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsGroupCompletedEventArgs)
    
    ''' <summary>
    ''' Code that needs both group results must wait for both handlers. Neither completion waits for
    ''' the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsGroupOthCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsGroupOthCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsOperator and mpReturnTableDetailsSalesOperator below each need their own
    ''' matching handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsOperatorCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsOperatorCompletedEventArgs)
    
    ''' <summary>
    ''' A Sub(s, e) lambda attached to this delegate gets e typed as
    ''' mpReturnTableDetailsSalesOperatorCompletedEventArgs without writing the type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsSalesOperatorCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsSalesOperatorCompletedEventArgs)
    
    ''' <summary>
    ''' Party, Product and Stock on this and the next two delegates each have their own e type,
    ''' apart from their Oth counterparts above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsPartyCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsPartyCompletedEventArgs)
    
    ''' <summary>
    ''' Renaming a handler method does not affect this delegate. Changing its parameter types does,
    ''' because AddressOf must still convert it to this signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsProductCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsProductCompletedEventArgs)
    
    ''' <summary>
    ''' A handler shared by the Stock and StockOth events must declare e with a type both EventArgs
    ''' classes widen to, such as Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsStockCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsStockCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetails with no suffix is its own operation. Its handler type is not a base of
    ''' the suffixed TableDetails delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsCompletedEventArgs)
    
    ''' <summary>
    ''' Voucher, Journal, Purchase, Debit and Credit on the following delegates each complete
    ''' through a separate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsVoucherCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsVoucherCompletedEventArgs)
    
    ''' <summary>
    ''' Fetching several of these tables at once gives completions in no guaranteed order. Code that
    ''' merges them must track which handlers have already run.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsJournalCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsJournalCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsPurchase's handler must match
    ''' mpReturnTableDetailsPurchaseCompletedEventArgs exactly, or be a widened or parameterless
    ''' method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsPurchaseCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsPurchaseCompletedEventArgs)
    
    ''' <summary>
    ''' The Debit and Credit delegates share a shape but are distinct types. A variable of one
    ''' cannot be assigned to the other without conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsDebitCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsDebitCompletedEventArgs)
    
    ''' <summary>
    ''' An exception thrown in this handler goes back to the code that raised the Credit completion
    ''' event, not to the line that started the request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsCreditCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsCreditCompletedEventArgs)
    
    ''' <summary>
    ''' Transferin and Transferout on the next delegate are separate operations, each with its own
    ''' completion type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsTransferinCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsTransferinCompletedEventArgs)
    
    ''' <summary>
    ''' Visual Basic's case-insensitivity means Transferout and TransferOut name the same type in
    ''' source, but the stored name keeps the casing shown.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsTransferoutCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsTransferoutCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnTableDetailsAllOth is distinct from mpReturnTableDetailsFromAllOth further up. The
    ''' two events do not share a handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnTableDetailsAllOthCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnTableDetailsAllOthCompletedEventArgs)
    
    ''' <summary>
    ''' The check's answer exists only once this handler runs. Code that depends on whether the user
    ''' is a duplicate belongs inside the handler, not on the line after the asynchronous call is
    ''' started.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpCheckDuplicateUserCompletedEventHandler(ByVal sender As Object, ByVal e As mpCheckDuplicateUserCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnCompanyDetails completes through its own delegate. Any setup that reads company data
    ''' should run from its handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnCompanyDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnCompanyDetailsCompletedEventArgs)
    
    ''' <summary>
    ''' mpReturnCurrentAllowment has its own e type. Code relying on its result belongs in the
    ''' handler, like the licence and duplicate-user checks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpReturnCurrentAllowmentCompletedEventHandler(ByVal sender As Object, ByVal e As mpReturnCurrentAllowmentCompletedEventArgs)
    
    ''' <summary>
    ''' This handler is the point where the licence check's outcome becomes available. Anything
    ''' gated on that outcome has to wait for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpCheckLicenceAndReturnPRjTypeCompletedEventHandler(ByVal sender As Object, ByVal e As mpCheckLicenceAndReturnPRjTypeCompletedEventArgs)
    
    ''' <summary>
    ''' Each upload variant below has its own completion type. Starting several uploads without
    ''' waiting for their handlers gives no ordering between their completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadOrderToXMLCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadOrderToXMLCompletedEventArgs)
    
    ''' <summary>
    ''' mpUploadOrderToXMLWithBatch is a separate operation from mpUploadOrderToXML. Changing which
    ''' one is called also changes the handler's e type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadOrderToXMLWithBatchCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadOrderToXMLWithBatchCompletedEventArgs)
    
    ''' <summary>
    ''' The WithBatchAndTaxdiscount variant likewise needs a handler typed for its own EventArgs
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadOrderToXMLWithBatchAndTaxdiscountCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadOrderToXMLWithBatchAndTaxdiscountCompletedEventArgs)
    
    ''' <summary>
    ''' The WithBatchAndTaxdiscountScheme variant and the POrder variant on the next delegate differ
    ''' only by the letter P in their names, but they are unrelated delegate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadOrderToXMLWithBatchAndTaxdiscountSchemeCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadOrderToXMLWithBatchAndTaxdiscountSchemeCompletedEventArgs)
    
    ''' <summary>
    ''' mpUploadPOrderToXMLWithBatchAndTaxdiscountScheme's handler cannot be attached to the
    ''' mpUploadOrder event of the same suffix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadPOrderToXMLWithBatchAndTaxdiscountSchemeCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadPOrderToXMLWithBatchAndTaxdiscountSchemeCompletedEventArgs)
    
    ''' <summary>
    ''' mpOrderNotificationToXML completes through its own delegate. It is not one of the upload
    ''' variants and shares no handler type with them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpOrderNotificationToXMLCompletedEventHandler(ByVal sender As Object, ByVal e As mpOrderNotificationToXMLCompletedEventArgs)
    
    ''' <summary>
    ''' mpUploadMoneyreciptToXML's handler receives mpUploadMoneyreciptToXMLCompletedEventArgs. Only
    ''' widened or parameterless methods can also serve the _051116 event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadMoneyreciptToXMLCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadMoneyreciptToXMLCompletedEventArgs)
    
    ''' <summary>
    ''' mpUploadMoneyreciptToXML and mpUploadMoneyreciptToXML_051116 are separate operations.
    ''' Switching between them means changing the handler's e parameter type along with the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadMoneyreciptToXML_051116CompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadMoneyreciptToXML_051116CompletedEventArgs)
    
    ''' <summary>
    ''' mpUploadOrderToDatabase is distinct from every ToXML upload delegate. Its completion carries
    ''' its own e type and needs its own handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpUploadOrderToDatabaseCompletedEventHandler(ByVal sender As Object, ByVal e As mpUploadOrderToDatabaseCompletedEventArgs)
    
    ''' <summary>
    ''' Each operation in this file raises its own Completed event with its own delegate type.
    ''' Adding an operation to the service description adds a delegate here once the reference is
    ''' updated. Removing one removes its delegate and breaks every handler that names it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>
    Public Delegate Sub mpPerformNewRequestCompletedEventHandler(ByVal sender As Object, ByVal e As mpPerformNewRequestCompletedEventArgs)
    
End Namespace
