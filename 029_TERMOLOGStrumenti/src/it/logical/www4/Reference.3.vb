' Holds the outcome of asynchronous calls, with one completion-argument class per operation. Each
' class derives from AsyncCompletedEventArgs, so the base keeps the error, the cancellation flag
' and the caller's state, while the subclass keeps the raw result array. Code in the same assembly
' builds each instance through its Friend constructor, passing the call's returned values together
' with any exception. Consumers read typed values through Result, and in three classes also
' through messaggio. Each getter first calls RaiseExceptionIfNecessary and only then indexes the
' array and converts the element, so reading a value throws when the call failed or was cancelled
' instead of yielding a default.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
	
	''' <summary>
	''' Completion data for the check call; its single typed value is a clTrynbuy taken from the
	''' first slot of the result array.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class TrynBuy_CheckCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		''' <summary>
		''' Raw values returned by the call, held by reference as passed in; nothing in the class
		''' resizes or replaces the array after construction.
		''' </summary>
		Private results() As Object
		
		''' <summary>
		''' Friend limits construction to this assembly; exception, cancelled and userState go to
		''' the base, so its Error, Cancelled and UserState properties report them.
		''' </summary>
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As clTrynbuy
			Get
				' Throws a TargetInvocationException wrapping Error when the call failed, or an
				' InvalidOperationException when it was cancelled, before the array is touched. A
				' failed completion may therefore carry a Nothing or empty array without this
				' getter ever indexing it.
				Me.RaiseExceptionIfNecessary
				' CType to a class type returns Nothing when the slot is Nothing, and throws
				' InvalidCastException when the slot holds an object of an unrelated type.
				Return CType(Me.results(0),clTrynbuy)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Same layout as the check class, for the new call, again returning a clTrynbuy from slot 0.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class TrynBuy_NewCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As clTrynbuy
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),clTrynbuy)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' For the confirm call, the first slot is converted to Boolean rather than to an object type.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class TrynBuy_ConfirmCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				' CType of a Nothing slot to Boolean yields False rather than throwing, so a
				' missing value reads as False; a string slot such as "True" is parsed to True.
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' The result here is a whole array of TICKET_RAPIDO stored in slot 0, not one element per
	''' slot.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class leggiTicketCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As TICKET_RAPIDO()
			Get
				Me.RaiseExceptionIfNecessary
				' The cast does not copy the array, so every read of Result hands out the same
				' instance held in results; a Nothing slot gives Nothing, not an empty array.
				Return CType(Me.results(0),TICKET_RAPIDO())
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Same array-of-TICKET_RAPIDO shape as leggiTicketCompletedEventArgs, read from slot 0.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class leggiTicketPacchettoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As TICKET_RAPIDO()
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),TICKET_RAPIDO())
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Carries two values, a Boolean in slot 0 and a string in slot 1, so the array passed to the
	''' constructor needs at least two elements for messaggio to be readable.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class getTicketAllowedOnIdCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
		
		''' <summary>
		''' The same error and cancellation check runs here, so messaggio cannot be read after a
		''' failed call either. With a one-element array, Result still works but this getter throws
		''' IndexOutOfRangeException.
		''' </summary>
		Public ReadOnly Property messaggio() As String
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(1),String)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Same two-slot layout as getTicketAllowedOnIdCompletedEventArgs: Boolean first, string
	''' second.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class getTicketAllowedOnIdOnModuleCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
		
		Public ReadOnly Property messaggio() As String
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(1),String)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Same two-slot layout again; both getters check for error or cancellation independently.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class getTicketAllowedOnIdOnPacchettoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
		
		Public ReadOnly Property messaggio() As String
			Get
				Me.RaiseExceptionIfNecessary
				' A Nothing second slot comes back as Nothing, not as an empty string.
				Return CType(Me.results(1),String)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Integer result in slot 0, with no second value.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class getTicketAnswerWaitingCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Integer
			Get
				Me.RaiseExceptionIfNecessary
				' CType to Integer turns a Nothing slot into 0 and narrows other numeric types;
				' for example, a Long 5 becomes 5, but a Long above Integer.MaxValue raises
				' OverflowException.
				Return CType(Me.results(0),Integer)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Same single-Integer layout as getTicketAnswerWaitingCompletedEventArgs.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class getTicketAnswerWaitingPerPacchettoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Integer
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Integer)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Boolean result in slot 0; as in the other Boolean classes, a Nothing slot reads as False.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ticketEditCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Boolean result in slot 0, read only after the error and cancellation check passes.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ticketRispostadaWebCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Boolean result in slot 0, with the same conversion rules as the confirm class.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ticketUpdateStatoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Integer result in slot 0; a Nothing slot reads as 0, which is indistinguishable from a real
	''' zero.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class insertTicketRapidoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As Integer
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Integer)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' String result in slot 0.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class inviaRispostaTicketCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As String
			Get
				Me.RaiseExceptionIfNecessary
				' A Nothing slot returns Nothing, and a non-string value is converted to text; for
				' example, an Integer 7 becomes "7".
				Return CType(Me.results(0),String)
			End Get
		End Property
	End Class
	
End Namespace
