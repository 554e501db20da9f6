Imports Xunit

' The programs' forms share module state, one database and one display: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
