' The databases are reached through one AppDomain setting, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
