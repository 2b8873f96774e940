' The test classes run one at a time: the administrator login page (013 Default.aspx.vb) keeps the
' evaluation state of the login in progress in Shared fields, so two logins at once can cross (one
' is sent to Main.aspx instead of the evaluation notice).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
