''' <summary>
''' Contract for an image transformation that takes one Image and returns an Image.
''' </summary>
Public Interface IFilter
    Function ExecuteFilter(ByVal inputImage As Image) As Image
End Interface
