' Windows Forms under Mono keeps one message loop: the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
' A dialog that no test answers fails its test instead of hanging the run.
<Assembly: DialogGuard>
