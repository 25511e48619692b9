Partial Module CodeAlg



    ''' <summary>
    ''' Each field raises handled events only for the object currently assigned to it.
    ''' </summary>

End Module
