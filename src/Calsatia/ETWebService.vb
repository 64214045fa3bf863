' Defines the data types a bug-tracking SOAP service sends and receives, and the objects that
' carry the results of its asynchronous calls. QuickReport, FieldLayout, IssueField and
' BugTrackingIssue are property bags that the XML serializer fills from, and writes to, service
' messages. A BugTrackingIssue holds an array of IssueField, and each IssueField may hold one
' FieldLayout. Each CompletedEventArgs class wraps the object array of a finished call, with the
' return value at index 0 and any output values after it; its getters rethrow the call's failure
' before reading. The delegates give handler signatures for those completions, and the enums list
' the attachment status codes.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Calsatia

	''' <summary>
	''' One entry of a report list, as found in GetQuickReportsListCompletedEventArgs.Result. The
	''' XmlType namespace must match the one the service uses for this type; changing it makes the
	''' serializer stop recognising the service's elements, and the properties are then left at
	''' their defaults.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calsatia.com/WebServices/BugTracking")> _
	Public Class QuickReport

		''' <summary>
		''' The XML serializer ignores these private fields and reads and writes only the public
		''' properties, whose names become the element names. Binary serialization, enabled by
		''' SerializableAttribute, copies these private fields directly, so renaming a field changes
		''' that format but not the XML.
		''' </summary>
		Private idField As Integer

		Private nameField As String

		Private descriptionField As String

		''' <summary>
		''' When the message has no ID element the value stays 0, so an ID of 0 cannot be told apart
		''' from a missing one.
		''' </summary>
		Public Property ID() As Integer
			Get
				Return Me.idField
			End Get
			Set(ByVal value As Integer)
				Me.idField = value
			End Set
		End Property

		Public Property Name() As String
			Get
				Return Me.nameField
			End Get
			Set(ByVal value As String)
				Me.nameField = value
			End Set
		End Property

		Public Property Description() As String
			Get
				Return Me.descriptionField
			End Get
			Set(ByVal value As String)
				Me.descriptionField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Placement data attached to an IssueField through its Layout property. Position and FieldType
	''' are plain strings that this class never checks, and LinesNum stays 0 when it is absent.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calsatia.com/WebServices/BugTracking")> _
	Public Class FieldLayout

		Private positionField As String

		Private fieldTypeField As String

		Private linesNumField As Integer

		Public Property Position() As String
			Get
				Return Me.positionField
			End Get
			Set(ByVal value As String)
				Me.positionField = value
			End Set
		End Property

		Public Property FieldType() As String
			Get
				Return Me.fieldTypeField
			End Get
			Set(ByVal value As String)
				Me.fieldTypeField = value
			End Set
		End Property

		Public Property LinesNum() As Integer
			Get
				Return Me.linesNumField
			End Get
			Set(ByVal value As Integer)
				Me.linesNumField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Describes one field of an issue. It carries its internal name, display caption, current
	''' value and flags, plus an optional list of allowed values and a layout. Value is typed String
	''' whatever kind of data the field holds, so callers convert it themselves.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calsatia.com/WebServices/BugTracking")> _
	Public Class IssueField

		''' <summary>
		''' Key for the field; Caption carries the display text separately, so code that matches
		''' fields should compare this and not the caption.
		''' </summary>
		Private systemNameField As String

		Private valueField As String

		Private captionField As String

		''' <summary>
		''' IsRequired and IsReadOnly are only carried here; nothing in this class enforces them
		''' when Value is set.
		''' </summary>
		Private isRequiredField As Boolean

		Private isReadOnlyField As Boolean

		Private canNotifyField As Boolean

		''' <summary>
		''' Stays Nothing when the message has no list element, and becomes an empty array when the
		''' element is present without items, so check for Nothing before iterating.
		''' </summary>
		Private valueListField() As String

		''' <summary>
		''' Nothing when the message carries no layout, so dereference Layout only after a check.
		''' </summary>
		Private layoutField As FieldLayout

		''' <summary>
		''' CanNotify and SendNotification are separate flags, and setting one never changes the
		''' other.
		''' </summary>
		Private sendNotificationField As Boolean

		Public Property SystemName() As String
			Get
				Return Me.systemNameField
			End Get
			Set(ByVal value As String)
				Me.systemNameField = value
			End Set
		End Property

		Public Property Value() As String
			Get
				Return Me.valueField
			End Get
			Set(ByVal value As String)
				Me.valueField = value
			End Set
		End Property

		Public Property Caption() As String
			Get
				Return Me.captionField
			End Get
			Set(ByVal value As String)
				Me.captionField = value
			End Set
		End Property

		Public Property IsRequired() As Boolean
			Get
				Return Me.isRequiredField
			End Get
			Set(ByVal value As Boolean)
				Me.isRequiredField = value
			End Set
		End Property

		Public Property IsReadOnly() As Boolean
			Get
				Return Me.isReadOnlyField
			End Get
			Set(ByVal value As Boolean)
				Me.isReadOnlyField = value
			End Set
		End Property

		Public Property CanNotify() As Boolean
			Get
				Return Me.canNotifyField
			End Get
			Set(ByVal value As Boolean)
				Me.canNotifyField = value
			End Set
		End Property

		Public Property ValueList() As String()
			Get
				Return Me.valueListField
			End Get
			Set(ByVal value() As String)
				Me.valueListField = value
			End Set
		End Property

		Public Property Layout() As FieldLayout
			Get
				Return Me.layoutField
			End Get
			Set(ByVal value As FieldLayout)
				Me.layoutField = value
			End Set
		End Property

		Public Property SendNotification() As Boolean
			Get
				Return Me.sendNotificationField
			End Get
			Set(ByVal value As Boolean)
				Me.sendNotificationField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' A whole issue, as returned by the new-issue, get-by-number and save calls. Its data travels
	''' as an IssueField array instead of typed properties, so the set of fields comes from the
	''' message, not from this class.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calsatia.com/WebServices/BugTracking")> _
	Public Class BugTrackingIssue

		''' <summary>
		''' An issue-level read-only flag, kept apart from the per-field IsReadOnly on each
		''' IssueField.
		''' </summary>
		Private isReadOnlyField As Boolean

		''' <summary>
		''' Stays 0 when the element is absent, as it may be for an issue that has no number yet.
		''' </summary>
		Private issueNumberField As Integer

		''' <summary>
		''' Kept as a string, not a Date, so no date parsing happens during deserialization; any
		''' conversion is left to the caller.
		''' </summary>
		Private submittedOnField As String

		''' <summary>
		''' Nothing when the message has no array element, and empty when the element has no items.
		''' Element order follows the message.
		''' </summary>
		Private fieldsArrayField() As IssueField

		Public Property IsReadOnly() As Boolean
			Get
				Return Me.isReadOnlyField
			End Get
			Set(ByVal value As Boolean)
				Me.isReadOnlyField = value
			End Set
		End Property

		Public Property IssueNumber() As Integer
			Get
				Return Me.issueNumberField
			End Get
			Set(ByVal value As Integer)
				Me.issueNumberField = value
			End Set
		End Property

		Public Property SubmittedOn() As String
			Get
				Return Me.submittedOnField
			End Get
			Set(ByVal value As String)
				Me.submittedOnField = value
			End Set
		End Property

		Public Property FieldsArray() As IssueField()
			Get
				Return Me.fieldsArrayField
			End Get
			Set(ByVal value() As IssueField)
				Me.fieldsArrayField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Outcome of an asynchronous login check. Result is typed Object, so the caller casts it to
	''' whatever type the service returned.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class LoginCheckCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		''' <summary>
		''' Raw response values in call order: index 0 is the return value, and later indexes would
		''' hold output values.
		''' </summary>
		Private results() As Object

		''' <summary>
		''' Friend, so only this assembly can create it, passing the Results, Error, Cancelled and
		''' UserState of a finished call. The base class keeps the error, the cancel flag and the
		''' state.
		''' </summary>
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Object
			Get
				' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
				' the call failed, and an InvalidOperationException when it was cancelled. On
				' those paths results is never read, and it may be Nothing.
				Me.RaiseExceptionIfNecessary()
				Return Me.results(0)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for a request for a new, empty issue; Result is the BugTrackingIssue the
	''' service sent.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetNewIssueCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As BugTrackingIssue
			Get
				Me.RaiseExceptionIfNecessary()
				' CType on a reference type passes Nothing through unchanged and throws
				' InvalidCastException if the element holds another type.
				Return CType(Me.results(0), BugTrackingIssue)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for fetching one issue by its number; a Nothing Result means the message
	''' held no issue.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetIssueByNumCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As BugTrackingIssue
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), BugTrackingIssue)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for a save call. Result is the BugTrackingIssue returned by the service, not
	''' the object that was passed in, so read values such as IssueNumber from here.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class SaveIssueCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As BugTrackingIssue
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), BugTrackingIssue)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for running a quick report; the DataSet comes back with the tables and
	''' columns the service built.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ExecuteQuickReportCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for an issue's history, delivered as a DataSet.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetIssueHistoryCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for an issue's remarks, also delivered as a DataSet.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetIssueRemarksCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for listing an issue's attachments, returned as a string array that is
	''' Nothing if the message held none.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetIssueAttachmentsCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As String()
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), String())
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for deleting an attachment. Result is a DeleteAttachmentResult, so check it
	''' for AccessDenied as well as checking e.Error.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class DeleteAttachmentCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As DeleteAttachmentResult
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), DeleteAttachmentResult)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for an upload. A call can finish without error and still report a refusal
	''' through a non-OK AddAttachmentResult.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class AddAttachmentCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As AddAttachmentResult
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), AddAttachmentResult)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for the attachment size limit.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetMaxAttachmentSizeCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Integer
			Get
				Me.RaiseExceptionIfNecessary()
				' CType(Nothing, Integer) gives 0 in Visual Basic, so a missing value reads as a
				' limit of 0 instead of throwing.
				Return CType(Me.results(0), Integer)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for the list of welcome reports, delivered as a DataSet.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetWelcomeReportsCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for running a welcome report, with two outputs: the DataSet at index 0 and a
	''' description string at index 1.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ExecuteWelcomeReportCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), System.Data.DataSet)
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Me.RaiseExceptionIfNecessary()
				' Index 1 is the first output value after the return value. If results had only
				' one element, this read would throw IndexOutOfRangeException.
				Return CType(Me.results(1), String)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for the fields a custom report can query. They are returned as IssueField
	''' objects, the same shape an issue uses for its fields.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetCustomReportQueryFieldsCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As IssueField()
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), IssueField())
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for running a custom report; it has the same two-part layout as the welcome
	''' report, with the DataSet first and the description second.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ExecuteCustomReportCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), System.Data.DataSet)
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Me.RaiseExceptionIfNecessary()
				' Like Result, this checks for failure first, so reading only Description still
				' throws on an error or cancellation.
				Return CType(Me.results(1), String)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for the quick report list, as an array of QuickReport entries.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetQuickReportsListCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As QuickReport()
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), QuickReport())
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for a single string describing the date format.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetDateFormatCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As String
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), String)
			End Get
		End Property
	End Class

	''' <summary>
	''' Completion data for the list of accounts, as a string array.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class GetAccountsListCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As String()
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), String())
			End Get
		End Property
	End Class

	''' <summary>
	''' Handler signature for a finished upload. Test e.Error and e.Cancelled first, because reading
	''' e.Result throws in either case.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub AddAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As AddAttachmentCompletedEventArgs)

	''' <summary>
	''' Status of an upload. The XML serializer reads and writes these values by member name, not by
	''' number, so renaming any member stops it matching the service, and a name the service sends
	''' that is not listed here makes deserialization throw.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"), _
	 System.SerializableAttribute(), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calsatia.com/WebServices/BugTracking")> _
	Public Enum AddAttachmentResult
		''' <summary>
		''' 0 is also the default of an unset variable of this type, so a result that was never
		''' assigned reads as OK.
		''' </summary>
		OK = 0
		AccessDenied = 1
		InvalidIssueNumber = 2
		SizeTooBig = 3
		NoFileRecieved = 4
		MoreThanOneFileRecieved = 5
		InvalidExtension = 6
	End Enum

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub DeleteAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteAttachmentCompletedEventArgs)

	''' <summary>
	''' Only two outcomes are listed, so any other name from the service fails deserialization in
	''' the same way.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"), _
	 System.SerializableAttribute(), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.calsatia.com/WebServices/BugTracking")> _
	Public Enum DeleteAttachmentResult
		OK = 0
		AccessDenied = 1
	End Enum

	''' <summary>
	''' Handler signature for a finished custom report; the e argument exposes both the DataSet and
	''' the description.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub ExecuteCustomReportCompletedEventHandler(ByVal sender As Object, ByVal e As ExecuteCustomReportCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub ExecuteQuickReportCompletedEventHandler(ByVal sender As Object, ByVal e As ExecuteQuickReportCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub ExecuteWelcomeReportCompletedEventHandler(ByVal sender As Object, ByVal e As ExecuteWelcomeReportCompletedEventArgs)

	''' <summary>
	''' Handler signature for the accounts list.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetAccountsListCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccountsListCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetCustomReportQueryFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomReportQueryFieldsCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetDateFormatCompletedEventHandler(ByVal sender As Object, ByVal e As GetDateFormatCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetIssueAttachmentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetIssueAttachmentsCompletedEventArgs)

	''' <summary>
	''' Handler signature for fetching an issue by number.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetIssueByNumCompletedEventHandler(ByVal sender As Object, ByVal e As GetIssueByNumCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetIssueHistoryCompletedEventHandler(ByVal sender As Object, ByVal e As GetIssueHistoryCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetIssueRemarksCompletedEventHandler(ByVal sender As Object, ByVal e As GetIssueRemarksCompletedEventArgs)

	''' <summary>
	''' Handler signature for the size-limit query, whose Result reads 0 when the value is missing.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetMaxAttachmentSizeCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaxAttachmentSizeCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetNewIssueCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewIssueCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetQuickReportsListCompletedEventHandler(ByVal sender As Object, ByVal e As GetQuickReportsListCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub GetWelcomeReportsCompletedEventHandler(ByVal sender As Object, ByVal e As GetWelcomeReportsCompletedEventArgs)

	''' <summary>
	''' Handler signature for the login check, whose Result is untyped.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub LoginCheckCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCheckCompletedEventArgs)

	''' <summary>
	''' Handler signature for a finished save; take the saved issue from e.Result.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub SaveIssueCompletedEventHandler(ByVal sender As Object, ByVal e As SaveIssueCompletedEventArgs)

End Namespace
