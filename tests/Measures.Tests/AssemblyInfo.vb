' The tests share the forms of one process (Application.OpenForms): they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
