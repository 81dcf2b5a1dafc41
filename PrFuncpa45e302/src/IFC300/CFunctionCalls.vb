Imports System.Windows.Forms

Namespace IFC300
Public Class CFunctionCalls

#Region " Helper methods "

    ''' <summary>
    ''' Returns False and shows an error when the variant name does not fit the chosen module.
    ''' </summary>
    Public Shared Function IsCorrectDeviceType(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment) As Boolean
    
        Dim isCorrect As Boolean = False

        If a_args.Length > 1 Then

            'This case will be used for selecting a module
            Select Case a_args(1).IntValue

                Case 2, 3, 4, 5, 7
                    ' Names are compared exactly, trailing spaces included, so both must keep
                    ' their padding.
                    isCorrect = (a_args(0).Value = "IFC300 (MBP)    ")

                Case 0, 1, 6
                    isCorrect = (a_args(0).Value = "IFC300 (RS-485) ")

            End Select

        Else

            'This case will be used when a device changes variant between MBP and RS485
            isCorrect = (a_args(0).Value = "IFC300 (RS-485) " Or a_args(0).Value = "IFC300 (MBP)    ")

        End If

        If Not isCorrect Then GeneralUse.CUtils.FrameMessage(a_env, "$msg_InvalidDeviceType", "$cap_InvalidDeviceType", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        Return isCorrect

    End Function

    ' Converts a nominal size between metric and english units
    Public Shared Function ChangeNominalSizeUnit(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment) As Boolean
        Dim conversionFactor As Double

        ' Argument 2 equal to 1 selects the exact factor, otherwise 25 is used, so 2 inch gives
        ' 50.8 mm or 50 mm.
        If (a_args(2).IntValue = 1) Then
            conversionFactor = 25.4
        Else
            conversionFactor = 25
        End If

        ' Argument 1 is the target unit; the size in argument 0 is changed in place and True is
        ' always returned.
        If (a_args(1).IntValue = UNITS.Length.mm) Then
            a_args(0).DoubleValue *= conversionFactor
        Else
            a_args(0).DoubleValue /= conversionFactor
        End If

        Return True

    End Function
    
    ' Get Lower/Higher LFC Hysteresis Range
    Public Shared Function GetLFCHysteresis_Range(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment) As String
        Dim sRange As String
        Dim dDifference As Double

        ' One argument gives the higher range as half the value, so 10 gives "0..5".
        If a_args.Length = 1 Then
            ' Higher LFC Hysteresis
            sRange = "0.." & GeneralUse.CUtils.AdjustDoubleToSingle(a_args(0).DoubleValue / 2).ToString.Replace(",", ".")
        Else
            ' Lower LFC Hysteresis
            dDifference = a_args(0).DoubleValue - a_args(1).DoubleValue
            ' When the second value reaches or exceeds the first, no range is left and "0.0" is
            ' returned.
            If dDifference <= 0.0 Then
                sRange = "0.0"
            Else
                ' The comma is swapped so the bound always uses a dot, whatever the current
                ' culture.
                sRange = "0.." & GeneralUse.CUtils.AdjustDoubleToSingle(dDifference).ToString.Replace(",", ".")
            End If
        End If

        Return sRange

    End Function
    
    Public Shared Function GetDefault_CyclicSlot(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment) As String

        'WARNING: There are two copies of this function, one for each device variant
        'Name format: "GetDefault_CyclicSlot_MB357" & (a_IFC300_variant)
        'Functions residing in these copies use the same set of arguments

        Dim functionReturn As String = ""
        Dim initValue As Integer

        'Get initValue from model choice
        initValue = a_args(1).IntValue

        'First, check for single slot devices
        If a_args(0).DefaultValue = "128" Then

            ' Codes 1 to 3 default to slot 1 on single slot modules, all others to 0.
            Select Case initValue
                Case 1, 2, 3
                    functionReturn = "1"
                Case Else
                    functionReturn = "0"
            End Select

        Else

            'Finally, select a default value for multi slot module
            Select Case initValue
                Case 1, 5, 6, 7, 8
                    functionReturn = "1"
                Case Else
                    functionReturn = "8"
            End Select

        End If

        Return functionReturn

    End Function

    Public Shared Function PreEdit_CyclicSlot(ByVal a_args() As IKS.DTM.PrivateFunctions.IFunctionArgument, ByVal a_env As IKS.DTM.PrivateFunctions.IAppEnvironment) As Boolean
        
        'WARNING: There are two copies of this function, one for each device variant
        'Name format: "PreEdit_CyclicSlot_MB357" & (a_IFC300_variant)
        'Functions residing in these copies use the same set of arguments

        Dim curType As Integer = a_args(1).IntValue
        Dim nbSlots As Integer = 0

        'Check that we have the module type in parameters (128 = UINT8_V)
        'if not, this is a non-cyclic device (no need to use this function)
        If a_args(0).IntValue = 128 Then

            ' Arguments 2 to 6 hold the five slots, so at least seven arguments are needed.
            For i As Integer = 0 To 4
                If a_args(i + 2).IntValue <> 0 Then nbSlots += 1
            Next

            ' A fourth slot is refused only when the slot chosen by argument 1 is still empty, so
            ' changing an occupied slot stays allowed.
            If nbSlots >= 3 AndAlso a_args(curType + 1).IntValue = 0 Then
                GeneralUse.CUtils.FrameMessage(a_env, "$msg_Only_3_SlotsAllowed", "$cap_ExceedLimit", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return False
            End If

        End If

        Return True

    End Function


#End Region

End Class
End Namespace
