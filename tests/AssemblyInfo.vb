' The tests share the program's globals and drive one window at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
