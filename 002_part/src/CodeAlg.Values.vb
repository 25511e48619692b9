Imports Kennedy.ManagedHooks

Partial Module CodeAlg
#Region "Значения"
''' <summary>
''' WithEvents lets any Sub in this module bind to these fields with a Handles clause. Assigning a
''' new object to a field moves those handlers to it, and assigning Nothing detaches them, so the
''' fields should be set once rather than swapped casually. Being module fields, each one is a
''' single shared instance for the whole program.
''' </summary>
#End Region

End Module
