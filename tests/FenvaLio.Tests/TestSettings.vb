' Windows Forms under Mono keeps one message loop: the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
