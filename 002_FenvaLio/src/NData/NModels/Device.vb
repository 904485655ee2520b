' Holds one device as a name and a root folder. The XML serializer reads and writes it through the
' public properties and the parameterless constructor, and ToString renders it for display.
Namespace NData.NModels

''' -----------------------------------------------------------------------------
''' <summary>
''' Define the device.
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class Device
#Region "Class-Variables"

	Private _name As String
	Private _root As String

#End Region	'Class-Variables

#Region "Private-Methods"

	''' <summary>
	''' XmlSerializer needs this constructor to create instances before it sets pName and pRoot.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(ByVal iName As String, ByVal iRoot As String)
		_name = iName
		_root = iRoot
	End Sub

	Public Overrides Function ToString() As String
		' A root is shown in parentheses only when it is non-empty: name X with root \Backup gives
		' "X (\Backup)", while an empty or Nothing root gives just "X".
		Return _name & If(_root IsNot Nothing AndAlso _root.Length > 0, " (" & _root & ")", "")
	End Function
#End Region	'Private-Methods

#Region "Public-Properties"

	Public Property pName() As String
		Get
			Return _name
		End Get

		Set(ByVal Value As String)
			_name = Value
		End Set
	End Property 'pName

	Public Property pRoot() As String
		Get
			Return _root
		End Get

		Set(ByVal Value As String)
			_root = Value
		End Set
	End Property 'pRoot

#End Region	'Public-Properties

End Class 'Device

End Namespace 'FenvaLio.NData.NModels
