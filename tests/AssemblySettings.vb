' The tests drive Windows Forms and shared files (ini, registry, ports): run them one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
