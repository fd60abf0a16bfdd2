Namespace BackGrounds
''' <summary>
''' Describes a control that paints its background from a gradient template and reports when the
''' template changes.
''' </summary>
Public Interface IGradient

    ''' <summary>
    ''' Fires when the Template Type changes
    ''' </summary>
    ''' <param name="Template"></param>
    Event TemplateTypeChanged(Template As GradientTemplate)

    ''' <summary>
    ''' Handles The Gradient's Basic Appearance and functionality
    ''' </summary>
    ''' <returns></returns>
    Structure GradientProperties
        ''' <summary>
        ''' Reads as Disabled when the structure is created without setting it.
        ''' </summary>
        Dim TemplateType1 As GradientTemplate

        Dim BorderColor As Color
        ''' <summary>
        ''' Initial Color, if used in conjunction with GradientSpeed Then GradientColor2 needs to have a value
        ''' </summary>
        ''' <returns></returns>
        Dim Color1 As Color

        ''' <summary>
        ''' Only to be used when GradientSpeed is not using the Default Color1
        ''' </summary>
        ''' <returns></returns>
        Dim Color2 As Color

        ''' <summary>
        ''' Value between 0 and 1 dictates the speed of the fall off from the primary color to the secondary color
        ''' </summary>
        ''' <returns></returns>
        Dim GradientDebt As Decimal
        ''' <summary>
        ''' Value between 0 and 1 dictates the scope of the fall off of the primary color to the secondary color, which creates the fun gradient look and feel. this is ignored if GradientSpeed Is not set
        ''' </summary>
        ''' <returns></returns>
        Dim GradientLocation As Decimal
        ''' <summary>
        ''' Specify the defined gradient direction (Transitions)
        ''' </summary>
        ''' <returns>System.Drawing.Drawing2D.LinearGradientMode</returns>
        Dim LinearGradientMode As Drawing2D.LinearGradientMode

    End Structure

    ''' <summary>
    ''' Draws the Gradient to the base image.
    ''' </summary>
    ''' <param name="Rect"></param>
    ''' <param name="GradientTemplate"></param>
    Sub MakeLinearGradientBackGround(Rect As Rectangle, GradientTemplate As GradientTemplate)

    ''' <summary>
    ''' Determines the appearance of the gradient
    ''' </summary>
    ''' <returns></returns>
    Property GradientSettings As GradientProperties

    ''' <summary>
    ''' Disabled is the first member with value 0, so an unset GradientTemplate field or property
    ''' reads as Disabled.
    ''' </summary>
    Enum GradientTemplate
        Disabled
        Custom
        Form
        Control

        ''' <summary>
        ''' Button templates cover three states, normal, hover and pressed, and pop-up buttons have
        ''' a matching set.
        ''' </summary>
        ButtonNormal
        ButtonHover
        ButtonDown
        PopUpButtonNormal
        PopUpButtonHover
        PopUpButtonDown

    End Enum

    ''' <summary>
    ''' Implementations raise TemplateTypeChanged when this value changes.
    ''' </summary>
    Property TemplateType As GradientTemplate

End Interface
End Namespace
