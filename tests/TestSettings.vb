' The tests share the session globals (G_DB, G_ClassId, G_Gaki ...), so they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
