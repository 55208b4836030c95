''' <summary>
''' Both routines rebuild the colour from red, green and blue only, so the result is always fully
''' opaque whatever the input alpha.
''' </summary>
Module modGraphics
    Public Function LightenColor(ByVal udtColor As Color, ByVal dblAdjustment As Double) As Color
        '*************************************************************************************
        'This function takes a color and lightens it by the value
        'specified by the dblAdjustment variable. For example a
        'dblAdjustment of 2 would mean that the lightened color
        'would be twice as bright as the original color.
        '
        'The function accepts two parameters...
        '
        'udtColor       -   the color to be lightened
        'dblAdjustment  -   the degree to lighten the color,
        '                   a value of two would make the color
        '                   twice its original intensity
        '*************************************************************************************

        Dim lngRed As Integer
        ' The Integer targets round each Double result on assignment, with halves going to the
        ' even value: 101 * 1.5 = 151.5 becomes 152.
        Dim lngGreen As Integer
        Dim lngBlue As Integer

        'get the intensities
        lngRed = udtColor.R
        lngGreen = udtColor.G
        lngBlue = udtColor.B

        'multiply
        lngRed = lngRed * dblAdjustment
        'limit to 255
        If lngRed > 255 Then
            ' Channels start at 0 to 255, so with a non-negative adjustment only the top needs
            ' capping: 200 * 1.5 = 300 becomes 255.
            lngRed = 255
        End If

        'multiply
        lngGreen = lngGreen * dblAdjustment
        'limit to 255
        If lngGreen > 255 Then
            lngGreen = 255
        End If

        'multiply
        lngBlue = lngBlue * dblAdjustment
        'limit to 255
        If lngBlue > 255 Then
            lngBlue = 255
        End If

        'get the new color
        LightenColor = System.Drawing.Color.FromArgb(lngRed, lngGreen, lngBlue)

    End Function

    Public Function DarkenColor(ByVal udtColor As Color, ByVal dblAdjustment As Double) As Color
        '*************************************************************************************
        'This function takes a color and darkens it by the value
        'specified by the dblAdjustment variable. For example a
        'dblAdjustment of 2 would mean that the darkened color
        'would be half as bright as the original color
        '
        'The function accepts two parameters...
        '
        'udtColor       -   the color to be darkened
        'dblAdjustment  -   the degree to darken the color,
        '                   a value of two would make the color
        '                   half its original intensity
        '
        '*************************************************************************************

        Dim lngRed As Integer
        Dim lngGreen As Integer
        Dim lngBlue As Integer

        'get the intensities
        lngRed = udtColor.R
        lngGreen = udtColor.G
        lngBlue = udtColor.B

        'divide
        lngRed = lngRed / dblAdjustment
        'prevent negative numbers
        If lngRed < 0 Then
            ' An adjustment of zero gives an infinite or undefined quotient, which throws an
            ' OverflowException on conversion. An adjustment below 1 raises the channel instead.
            lngRed = 0
        ElseIf lngRed > 255 Then
            lngRed = 255
        End If

        'divide
        lngGreen = lngGreen / dblAdjustment
        'prevent negative numbers
        If lngGreen < 0 Then
            lngGreen = 0
        ElseIf lngGreen > 255 Then
            lngGreen = 255
        End If

        'divide
        lngBlue = lngBlue / dblAdjustment
        'prevent negative numbers
        If lngBlue < 0 Then
            lngBlue = 0
        ElseIf lngBlue > 255 Then
            lngBlue = 255
        End If

        'get the new color
        DarkenColor = System.Drawing.Color.FromArgb(lngRed, lngGreen, lngBlue)
    End Function

End Module
