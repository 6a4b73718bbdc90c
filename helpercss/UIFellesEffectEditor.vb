' Offers fixed drop-down choices for string properties in a property grid. GetStandardValues picks
' the list by the name of the property being edited, so any property with a matching name gets the
' same choices whatever type it sits on. The other two overrides mark every list as supported and
' exclusive.
Imports System.ComponentModel

Public Class UIFellesEffectEditor
	Inherits StringConverter


	''' <summary>
	''' Å definere en liste som inneholder mange verdier for compositFunction, bla.
	''' </summary>
	Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
		Dim list() As String = Nothing
		' Expects a context with a PropertyDescriptor. Names are compared exactly, and a name that
		' matches no branch leaves list as Nothing.
		Dim s As String = context.PropertyDescriptor.Name
		If s = "compositFunction" Then
			' Each list begins with an empty entry, so an unset value stays among the choices.
			' Here the values run 0 through 10, then 19 through 25.
			list = New String() {"", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "19", "20", "21", "22", "23", "24", "25"}

		ElseIf s = "Add" OrElse s = "XRay" OrElse s = "GrayScale" OrElse s = "Invert" OrElse s = "Mask" OrElse s = "Mirror" Then
			list = New String() {"", "1"}

		ElseIf s = "GradientType" Then
			list = New String() {"", "0", "1"}

		ElseIf s = "Style" OrElse s = "Rotation" Then
			list = New String() {"", "0", "1", "2", "3"}

		ElseIf s = "Enabled" OrElse s = "MakeShadow" OrElse s = "Positive" Then
			' Booleans are offered as lowercase strings because this converter works only with
			' strings.
			list = New String() {"", "true", "false"}
		ElseIf s = "fontSize" Then
			list = New String() {"", "6", "8", "10", "12", "14", "16", "18", "22", "24", "28", "32", "36", "48", "60", "72"}
		ElseIf s = "PixelRadius" Then
			' 1.0 to 100.0 in steps of 1.0, so 100 values plus the empty entry.
			list = New String() {"", "1.0", "2.0", "3.0", "4.0", "5.0", "6.0", "7.0", "8.0", "9.0", "10.0", "11.0", "12.0", "13.0", "14.0", "15.0", "16.0", "17.0", "18.0", "19.0", "20.0", "21.0", "22.0", "23.0", "24.0", "25.0", "26.0", "27.0", "28.0", "29.0", "30.0", "31.0", "32.0", "33.0", "34.0", "35.0", "36.0", "37.0", "38.0", "39.0", "40.0", "41.0", "42.0", "43.0", "44.0", "45.0", "46.0", "47.0", "48.0", "49.0", "50.0", "51.0", "52.0", "53.0", "54.0", "55.0", "56.0", "57.0", "58.0", "59.0", "60.0", "61.0", "62.0", "63.0", "64.0", "65.0", "66.0", "67.0", "68.0", "69.0", "70.0", "71.0", "72.0", "73.0", "74.0", "75.0", "76.0", "77.0", "78.0", "79.0", "80.0", "81.0", "82.0", "83.0", "84.0", "85.0", "86.0", "87.0", "88.0", "89.0", "90.0", "91.0", "92.0", "93.0", "94.0", "95.0", "96.0", "97.0", "98.0", "99.0", "100.0"}

		ElseIf s = "ShadowOpacity" OrElse s = "Opacity" Then
			list = New String() {"", "0.0", "0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0"}
		ElseIf s = "Bias" Then
			' -1.0 to 1.0 in steps of 0.1, so 21 values plus the empty entry.
			list = New String() {"", "-1.0", "-0.9", "-0.8", "-0.7", "-0.6", "-0.5", "-0.4", "-0.3", "-0.2", "-0.1", "0.0", "0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0"}
		ElseIf s = "EffectID" Then
			' Whole numbers 1 through 42.
			list = New String() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42"}
		End If


		Return New TypeConverter.StandardValuesCollection(list)
	End Function


	''' <summary>
	''' Returns True even for names with no list.
	''' </summary>
	Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
		Return True
	End Function
	''' <summary>
	''' True limits the grid to picking from the list, with no free text.
	''' </summary>
	Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
		Return True
	End Function

End Class
