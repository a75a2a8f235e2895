' Stand-in for Kaliko.ImageLibrary.Filters.IFilter: a filter that changes an image in place.
Namespace Kaliko.ImageLibrary.Filters
    Public Interface IFilter
        Sub Run(image As KalikoImage)
    End Interface
End Namespace
