' The tests share process-wide settings (ASRLn, the working folder), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
