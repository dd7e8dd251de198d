''' <summary>
''' Holds, as public module-level arrays and constants, the English text the program uses in its
''' wizard screens, in the model files it writes and reads, in reader error messages and in
''' simulation reports. There is no logic here. Each string is found by its position, so several
''' arrays run in parallel. stepTitle, addTitle, addTitle2, addApplText, arrowString and the rows of
''' explanations each have 15 entries, one per wizard step, and the 53 members of RETxtSug match the
''' 53 entries of RETxt. The two-dimensional tables are padded with empty strings because a Visual
''' Basic rectangular array needs rows of equal length. The arrays are Public and not ReadOnly, so
''' any code can replace an element at run time.
''' </summary>
Module Texts
    ''' <summary>
    ''' Members are numbered 0 to 52 in the same order as the messages in RETxt, so a member cast to
    ''' Integer picks the matching message. For example, Qdisc = 25 gives "No queue discipline is
    ''' found". Inserting or reordering a member without making the same change in RETxt shifts
    ''' every later pairing.
    ''' </summary>
    Enum RETxtSug
        ''' <summary>
        ''' Value 0, paired with RETxt(0), "Cost should be numeric"; the Num prefix marks members
        ''' whose message reports a non-numeric value.
        ''' </summary>
        NumCost
        Dfollow
        Dprec
        D1
        D2
        A
        batch
        cond
        contin
        cost
        D
        Ds
        dur
        edge
        E
        eexit
        express
        ''' <summary>
        ''' down = 17 and up = 18 pair with the failure downtime and failure uptime messages, not
        ''' with any direction.
        ''' </summary>
        down
        up
        file
        interFile
        interT
        prob
        propSel
        qualA
        Qdisc
        Qrank
        reason
        R
        Rquant
        Rs
        rule
        sched
        sel
        seq
        sync
        after
        before
        V
        symbol
        ''' <summary>
        ''' afterEQ = 40 pairs with "Nothing found after =".
        ''' </summary>
        afterEQ
        noInBr
        NumBr
        NumPer
        NumRquat
        runL
        NumAftLast
        NumPerVal
        warmUp
        NumRepl
        ''' <summary>
        ''' StreamSecNo = 50 and badMultiStream = 51 pair with the two random stream section
        ''' messages; the same topic appears in outPrinTxt2 rows 8 and 9.
        ''' </summary>
        StreamSecNo
        badMultiStream
        ''' <summary>
        ''' Last member, 52, paired with the last RETxt entry. That entry starts with a space so
        ''' that other text can be placed before it.
        ''' </summary>
        onlyQsAreOK
    End Enum
    ''' <summary>
    ''' Six category captions; "Other Symbols" closes the list after the entity, delay, resource,
    ''' attribute and expression groups.
    ''' </summary>
    Public ObjectNames() As String = {"Entities", "Delays", "Resources", "Attributes", "Expressions", "Other Symbols"}
    ''' <summary>
    ''' Two captions for the same confirm control, index 0 to proceed and index 1 to apply changes.
    ''' </summary>
    Public EnterTxt() As String = {"Continue...", "Apply"}
    ''' <summary>
    ''' Indexed by wizard step like stepTitle. "Add" sits at 1, 2, 5 and 12, "Select reason" at 4
    ''' (Causes of Delays), and the priorities caption at 13 (Common Resources). An empty string
    ''' stands at each step that has no such caption.
    ''' </summary>
    Public addTitle() As String = {"", "Add", "Add", "", "Select reason", "Add", "", "", "", "", "Add compulsory details", "", "Add", "Set Priorities for Using this Resource", ""}
    ''' <summary>
    ''' Nonempty at exactly the indices where addTitle holds "Add" (1, 2, 5 and 12), so the add and
    ''' delete captions of a step come in pairs.
    ''' </summary>
    Public addTitle2() As String = {"", "Delete", "Delete", "", "", "Delete", "", "", "", "", "", "", "Delete", "", ""}
    ''' <summary>
    ''' Per-step caption for the apply action. For example, index 6 "Set capacity of resource" goes
    ''' with stepTitle(6) "Data of Resources", and index 7 goes with "Data of Entities".
    ''' </summary>
    Public addApplText() As String = {"", "", "", "", "", "Apply association between process and resources", "Set capacity of resource", "Set the first delay for the entity", "Select the marked option", "Choose appropriate option", "Add optional details", "Add task for delay", "Associate selected symbol with selected type", "Set priorities for using this resource", ""}
    ''' <summary>
    ''' Prompts beside the name input box, filled at the same four steps as the Add and Delete
    ''' captions. The one at 12 ends with a colon instead of an arrow.
    ''' </summary>
    Public arrowString() As String = {"", "Enter/Edit entity name here ->", "Enter/Edit delay name here ->", "", "", "Enter/Edit resource name here ->", "", "", "", "", "", "", "Enter/Edit symbol name here:", "", ""}
    ''' <summary>
    ''' Forty-three labels found by index. "Select Activity:", "Move", "Connect", "Del connection"
    ''' and "Reverse" appear at 0 to 4 and again at 33 to 37, and "Resource:" and "has capacity that
    ''' is" at 7 to 8 and again at 38 to 39. Two groups of labels can therefore address their own
    ''' copies, and removing a duplicate would shift every later index.
    ''' </summary>
    Public additionalContrlTxt() As String = {"Select Activity:", "Move", "Connect", "Del connection", "Reverse", "The reason for delay in", "is waiting for:", "Resource:", "has capacity that is", "Select delay to leave:", "Entities leaving per one entry", "as many as destinations, one to each destination simulatanously", "a single entity that selects one destinanion among the possible destinations", "Select delay to enter:", "Preceding delays are for", "combining one entity from each preceding delay", "selecting an entity from one of the preceding delays", "Select a Delay:", "Select a task:", "enters the delay", "leaves the delay", "The task is done every time that an entity", "Symbol:", "Type:", "Resources common to a few delays:", "More details may be added:", "More details must be added:", "Select entity:", "it enters first to:", "Generated during simulation", "Read from file", "Varying with time (non-homogenous Poisson)", "Time between successive arrivals is", "Move", "Connect", "Del connection", "Reverse", "Select Activity:", "Resource:", "has capacity that is", "fixed", "based on schedule", "Annoation for "}
    ''' <summary>
    ''' Four rows by two columns. Column 0 serves the align mode and column 1 the resize mode; the
    ''' rows hold the title, the list caption, the instruction and the button caption, so a mode
    ''' index picks a whole column.
    ''' </summary>
    Public BoxAlignFrmTxt(,) As String = {
        {"Align Delay Boxes", "Make Delay Boxes Same Size"},
        {"Align only:", "Resize only:"},
        {"Select the delay on the left list to which all the other delays at right are aligned ", "All the boxes in the right list will be as the longest one among them"},
        {"Do align", "Do resize"}}
    ''' <summary>
    ''' Fifteen step names numbered from 0 ("Introduction") to 14 ("Epilogue"); the per-step arrays
    ''' above and the rows of explanations share this numbering.
    ''' </summary>
    Public stepTitle() As String = {"Introduction", "Entities", "Delays", "Outline", "Causes of Delays", "Times and Resources", "Data of Resources", "Data of Entities", "Rules of Entry", "Rules of Leaving", "Data of Queues", "Additional Tasks", "Symbols", "Common Resources", "Epilogue"}
    ''' <summary>
    ''' Starts with a space so it can be joined directly after a preceding sentence.
    ''' </summary>
    Public Const tryOurs As String = " You can run the model as is, however, by the in-built simulator"
    ''' <summary>
    ''' Index 0 is empty, so priority levels 1, 2 and 3 index High, Medium and Low directly with no
    ''' offset.
    ''' </summary>
    Public PriorityText() As String = {"", "High", "Medium", "Low"}
    ''' <summary>
    ''' Ten delay reasons in the same order as the explanations in reasonS2. For example, index 8
    ''' "nothing - waits 0 time" pairs with the dummy-delay text at reasonS2(8).
    ''' </summary>
    Public reasonString() As String = {"process (=activity) to end", "resource to become free", "condition to be satisfied", "transporter to become free", "vacant place on a conveyor", "batching", "synchronizing", "nothing - waits indefinitely", "nothing - waits 0 time", "undefined event"}
    ''' <summary>
    ''' Six rules for choosing the queue that supplies the next entity. helpText4EntryRule gives
    ''' help at 1, 2 and 3 for the random, preference and condition rules.
    ''' </summary>
    Public queueuSelectRule() As String = {"cyclically", "randomly with probabilities", "by decreasing preference", "entering by condition", "from longest queue", "from shortest queue"}
    ''' <summary>
    ''' Eight entries, of which only 1 to 3 carry text, matching the three rules in queueuSelectRule
    ''' that need extra input through the 'Select' button. The other entries hold empty strings.
    ''' </summary>
    Public helpText4EntryRule() As String = {"", "For random rule assign probabilities to each queue. This is done having pressed the 'Select' button.", "Sort indexes of queues by decreasing priority. The element is taken in the simulation from a queue with highest priority that has entities. This is done having pressed the 'Select' button.", "Define logical condition condition associated with each queue so that if it is satisfied then the next entity is taken from that queue. This is done having pressed the 'Select' button.", "", "", "", ""}
    ''' <summary>
    ''' Index 0 rejects the source side of a transfer and index 1 the destination side.
    ''' </summary>
    Public forbiddenTransfer() As String = {"Entities cannot be trasferred from a delay that is not defined or has 0 wait.", "Entities cannot be trasferred to a delay that is not defined or a process requiring resources."}
    ''' <summary>
    ''' Six rules an entity can use to choose its next delay; the wording pairs with the rules of
    ''' leaving step in explanations row 9.
    ''' </summary>
    Public nextDelaySelectionRule() As String = {"based on entity type", "randomly", "exiting by condition", "according to predefined sequence", "to queue with most entities", "to queue with least entities"}
    ''' <summary>
    ''' splitText and combRule describe the two ways entities can branch or merge; combRule keeps a
    ''' trailing space for text that follows it.
    ''' </summary>
    Public splitText As String = "split along all exits"
    Public combRule As String = "combine from each queue one enity "
    ''' <summary>
    ''' Index 0 is permanent and index 1 temporary. outPrinTxt lists "temporary" before "permanent",
    ''' so the two arrays cannot share an index.
    ''' </summary>
    Public forHowLong() As String = {"permanently", "temporarily"}
    ''' <summary>
    ''' Padded with spaces on both sides to sit between two other pieces of text.
    ''' </summary>
    Public matchByAttrib As String = " that match in attribute "
    ''' <summary>
    ''' Parallel to reasonString, ten entries, each with text starting with a space to follow the
    ''' reason name. Index 4, the conveyor case, is empty.
    ''' </summary>
    Public reasonS2() As String = {" Process is some activity taking some time such as machining, servicing or transporting.", " A resource is some object necessary to do an activity such as a machine or a clerk    ", " When a condition becomes true, a waiting entity continues.", " Transporter is a fork lift or similar equipment for transportaion.", "", " Entities wait until some number arrives that united to a single batch.", " Entities wait for other one(s) from other delay(s).", " Entities wait until explicitly removed by some other entity.", " Dummy delay is convenient in complicated models, used as placeholders.", " The reason is yet specified. You may do it now."}
    ''' <summary>
    ''' Six help texts parallel to attribType: attribute, scalar, vector, matrix, time-dependent and
    ''' stochastic.
    ''' </summary>
    Public ValueHelp() As String = {"An attribute is a quantity that may have different values for diffrenent entities such as weight or speed.", "A scalar expression can be a number, a formula or a function definition whose arguments are either attributes or other expressions. For a number an initial value is requested.", "Vector expressions have several expressions ordered in a column of the same kind. An kinds of expression can be a number, a formula or a function definition whose arguments are either attributes or other expressions. For numbers initial values are requested.", "Matrix expressions have expressions ordered in rows and columns of the same kind. An expression can be a number, a formula or a function definition whose arguments are either attributes or other expressions. For numbers initial values are requested.", "Timedependent values have different values for different time intervals.", "Stochastic variables are quantities that change with time depending on the state of the model such as queue lengths. But unlike queue length, value of a stochastic variable can be changed by the user as one of the additional tasks. Time averages are reported for such variables."}
    ''' <summary>
    ''' Fifteen rows, one per wizard step, two columns each. Column 0 is the instruction for the
    ''' step, and column 1 is background explanation, or an empty string where the step has none.
    ''' </summary>
    Public explanations(,) As String = {
        {"This Wizard will assist you to define a discrete event system simulation. A short explanation is shown at each step. New users should consult Part I of SimWiz Tutorial. You may return to any stage at any time to add, delete or change. You may save your work and retrieve it at a later session. Data are saved on text files that are meant to make sense to humans in general, not only to simulationists. Eventually the model defined by you can be executed or can be automatically translated to an Arena model if you have an Arena system.", ""},
        {"List at the left the entity types of the model by typing them and adding/replacing them to/in the list. ", "The entities are generally the objects going through the system. The simulation tries to push the entities as quickly as possible. In factory floor the entities are the jobs, in ports they are the ships, on highway they are the vehicles."},
        {"List at the left all the possible delays of the model. ", "Delays are times that entity may wait or times of processes the entities undergo. Jobs waiting for an available machine, machining times, times for moving materials are delays. Delays must be listed even though they occure only seldom."},
        {"Arrange on the chart the boxes corresponding to delays by dragging by the mouse. Then connect the delays along the possible path of the entities except for predifined paths that are input at a later step. Several connections may start or end in any one of the boxes. Arranging is possible by dragging the boxes with the mouse to desired positions. Connection is done by placing the mouse on a box and then dragging it to another box. Connections have directions indicated by arrow-heads. Directions can be reversed or deleted by clicking on them. The chart may be enlarged as needed by dragging its edge.", "The connections represent the advancement of the entities from one delay to the next."},
        {"Select for each delay the reason by highlighting the appropriate delay and reason and pushing the 'Select reason' button.", ""},
        {"For each process (at left) select resource(s) from the right list. You may select several resources for a single process or the same resource for a few processes. Add/edit resource names as necessary.", "Resources are means to carry out processes such as machines, clerks, conveyors, AGVs or fork lifts"},
        {"Select each resource in turn and select whether it has fixed capacity or schedule based. Then click the 'Set the capacity' button. ", "Capacity of resource is the number of units present at any given moment including the busy, free, and the out-of-order ones. Some resources such as workers may vary during the day. Varying capacities can be conveniently defined as schedules. Scheduls state how many resources are at given times."},
        {"Select for each entity the first delay in the system and the time between the arrivals to that delay. Generated times may be constants, random variables or functions.", ""},
        {"Select for each delay in the left the rule at right dictating from which delay the next entity may come from to the delay at left. Rule applies only after sufficient resources are released.", ""},
        {"Entity may select the following delay randomly, by a rule or by a predefined sequence. The rule is based on the state of the system and can be expressed as a function or a startegy such as smallest/largest remaining capacity or queue size.", ""},
        {"Optional details are the ways of choosing the entity that leaves the queue first (called queue discipline). The default (satisfactory for majority of models) is that the discipline is first in first out. If the default is fine for all delays at left and the list at right is empty, please, skip this window.", ""},
        {"Value refers to an assignable variable or an attribute. Variables are system-wide quantities such as simulated time. Attributes may have different values in different entities such as time in the system that is not necessarily the same for all entities.", ""},
        {"Select a type to obtain an explanation for it", ""},
        {"Select each resource in turn and fix the priorities for the relevant delays that will pop up after pressing the button 'Set...' at left. ", "Each delay using a resource that is also used by other delays has to have a priority according to which resources are assigned. Delays with higher priority than another get the resource if both compete for the same resource."},
        {"Be sure to save the model! ", "The model is saved as a text file that makes sense both to humans and the program SimWiz. It can be translated to an Arena model that can be run by Arena or can be run by an inbuilt simulator. It can be sent safely by e-mail and is cannot spread computer viruses or troyan horses."}}
    ''' <summary>
    ''' Three help texts, for batching, waiting on a condition and synchronizing, in that order.
    ''' Each text has its own index, separate from reasonString.
    ''' </summary>
    Public detailHelp() As String = {"Entities can wait in this delay until enough number accrue from which a batch can be formed. Then the batch itself proceeds. This is the case where several items are packed for shipment.", "An entity will be held indefinitely until a condition specified in the Expression builder becomes true.", "Entities can wait in this delay until another entity (or each from a set of entities) arrives to a similar delay so that their exits from their respoctive delays are synchonized."}
    ''' <summary>
    ''' Thirteen section headers for the saved model file, two columns each. Every line of row 0
    ''' starts with "//" so the model reader skips the whole preamble as remarks. In rows 6 and 7,
    ''' column 1 holds field labels separated by "|", which appear to title the columns of the
    ''' resource and entity data lines.
    ''' </summary>
    Public headline(,) As String = {
        {"// SIMULATION MODEL DESCRIPTION" & vbCrLf & vbCrLf & "// After a double slash the rest of row is ignored so these lines" & vbCrLf & "// are remarks. You may add remarks or delete them as you wish." & vbCrLf & "// However, do not alter any other parts, as these may render the" & vbCrLf & "// file incomprehensible to Simulation Wizard. Remarks added by" & vbCrLf & "// you will be rememebered if they start at same lines as those" & vbCrLf & "// of list members.", ""},
        {"List of entities:", ""},
        {"List of delays:", ""},
        {"List of positions:", "Connections of delays:"},
        {"List of reasons for delays:", ""},
        {"List of processing times:", ""},
        {"List of resources:", "  Cost per use: |  Cost per busy time: |  Overhead per Time Unit: |  Cost per Unit Resource: |  Subject to failures that happens after "},
        {"List of entity data:", "  Entities per arrival: |  Maximum arrivals: |  First creation: |  Holding cost per time unit: |  Picture for entity animation: |  Entity color: "},
        {"List of rules to enter delays:", ""},
        {"List of rules to exit delays:", ""},
        {"List of additional tasks:", ""},
        {"List of variables and attributes:", ""},
        {"Simulate model up to:", ""}}
    ''' <summary>
    ''' Nine task kinds by twelve columns. Columns 0 to 5 hold the option caption, two field labels
    ''' with their button captions and a help text. Columns 6 to 8 and 9 to 11 hold a longer and a
    ''' shorter set of fragments placed around the task's values. For "Change value" the short set
    ''' is "", "=", "", which puts "=" between the name and the expression.
    ''' </summary>
    Public addTaskOption(,) As String = {
        {"Record statistic/Sum/Count", "Expression:", "Use Expression Builder", "Statistic name:", "Use Expression Builder", "Mean will be reported about the expression's values under the given name in standard report. Names are avalable from the Expression Builder", " record statistic about (", ") at ", "", "Record ", " at ", ""},
        {"Save value on file/Show plot", "Value:", "Use Expression Builder", "File name:", "Browse...", "Produces a text file where each observation is the pair (time, value) in this order, comma-separated. This file may be input to other programs such as Excel.", " write value of (", ") on file ", "", "Write ", " to ", ""},
        {"Read a value from a file", "Value name:", "Use Expression Builder", "File name:", "Browse...", "Reads a value from a text file (where each line contains one number) and keeps it under name that can be either a variable or an attribute. The names are avalable from the Expression Builder", " read value of ", " from file ", "", "Read ", " from ", ""},
        {"Separate a batch", "", "", "", "", "", "separate batches", "", "", "Seprate", "", ""},
        {"Remove entity from a delay", "", "", "", "", "", " remove ", " entity from ", ", place it to ", "Remove ", " entity from ", " to "},
        {"Change value", "Value name:", "Use Expression Builder", "Expression:", "Use Expression Builder", "You can type a new name or use an existing name. Value should be an attrbute or an assignable variable. Existing names are avalable from the Expression Builder", " set ", " to (", ")", "", "=", ""},
        {"Free resources", "Free resources:", "", "Resources:", "", "Use it only if a resource is not freed at end of a delay", "", "", "", "Free ", " units of resource ", ""},
        {"Sum", "Expression:", "Use Expression Builder", "Sum name:", "Use Expression Builder", "Sum will be reported under the given name in the standard reports. If expression is 1, it simply counts the passes. Names are avalable from the Expression Builder", " sum (", ") when entity passes at ", "", "Sum ", " at ", ""},
        {"Plot", "X(horizontal axis):", "Use Expression Builder", "Y(vertical axis):", "Use Expression Builder", "A plot will pop up that shows Y (any value on vertical axis) vs. X (any value on horizontal axis).", " plot (", ") vs. (", ")", "Plot (", ") vs.", ""}}
    ''' <summary>
    ''' Caption, two choices and an expression text. The "1" matches the Sum help in addTaskOption,
    ''' where an expression of 1 counts passes.
    ''' </summary>
    Public dualTaskGroup() As String = {"Record:", "For expression's statistics", "Count at passing entities", "1"}
    ''' <summary>
    ''' Same layout as dualTaskGroup: caption, two choices, then the expression text "TNOW".
    ''' </summary>
    Public dualTaskGroupPlot() As String = {"Save or Plot:", "Values on text file", "Plot a value vs. another", "TNOW"}
    ''' <summary>
    ''' Six value kinds whose help text is at the same index in ValueHelp.
    ''' </summary>
    Public attribType() As String = {"Attribute", "Scalar expression", "Vector expression", "Matrix expression", "Timedependent values", "Stocastic variable"}
    ''' <summary>
    ''' Three group headings for the printed model description, which is broken into finer sections
    ''' by subHeading.
    ''' </summary>
    Public mainHeading() As String = {"Basic Objects of Simulation", "Routing Entities Through Delays", "Interaction between Objects"}
    ''' <summary>
    ''' Entries 0 to 2 start with "//", so they are remarks under the model-file rule stated in
    ''' headline(0, 0). Position, not content, identifies an entry. "read from ", "exit" and
    ''' " separates a batch at " each appear twice, and removing a repeat would shift every
    ''' later index.
    ''' </summary>
    Public outPrinTxt() As String = {"// Built-in functions' names and meanings are listed in file Functions.pdf", "// Warm-up is the initial time units in each simulation", "// during which observations are disregarded", ": interarrival time is ", "read from ", " (Arena)", " (Propritory)", "read from ", ": duration is ", ": first entity to leave the queue is the one ", " in ", ": priority is ", ": capacity is ", ": number of available units is ", " time units", " time units of work", " entities", " and lasts ", ": at ", "entry", "exit", " Schedule for ", "// duration        ", "  When at end ", "remain at ", " units", "average arrivals during this time", "units available during this time", "function value during this time", " Expression ", " End of data ", " arrives at ", " needs ", " units of ", " is not released at end of ", " from:", " if ", " else if ", " else", " with probability ", " to:", " (same for all entities)", " goes to ", " or ", "// In the lines with 'or' delays are listed by decreasing preference", ": entity can exit only if ", "temporary", "permanent", " entities are ready to leave also at ", "// in the barcket the delays are listed in decreasing preference", " separates a batch at ", " separates a batch at ", "first", "last", ")-th", " entity", "entrance", "exit", " waits for ", "(Delay", "(Entity", "JobStep", "(Resource", ",Delay) ", ",Entity) ", ",JobStep) ", ",Resource) ", "repeat from beginning", " (stochastic)", " (on endfile reread from beginning)", "Expression to max/min:", "Removed entity type chould be:", "the expression:", "the condition:", "no resource"}
    ''' <summary>
    ''' Twelve rows by four columns of fragments for the printed model, padded with "" to the common
    ''' width. Rows 6 and 11 share their first three fragments and differ only in the fourth, " the
    ''' " against " if ". Row 10 holds a yes/no question followed by the meaning of each answer.
    ''' </summary>
    Public outPrinTxt2(,) As String = {
        {" time units ", " times and warm-up ", "", ""},
        {"At entrance to ", " units are released from ", "", ""},
        {"At exit from ", " units are released from ", "", ""},
        {" from ", " to ", "", ""},
        {"there are ", " entities to form a ", " batch", ""},
        {"  and the value of attribute ", " must be the same", "", ""},
        {": at ", " replace from ", " to ", " the "},
        {" that is used in ", " is sized in ", "", ""},
        {"Use anithetic sub-streams", "", "", ""},
        {"Start first sub-stream at section #", "", "", ""},
        {"Do you want to count only?", "If yes, the number of entity passes are counted", "If no, an experssion (may be also a variable or an attribute) is recorded and in the end simple statistics are computed", ""},
        {": at ", " replace from ", " to ", " if "}}
    ''' <summary>
    ''' Twenty-two section headings for the printed model. The last two are "Simulate model up to:",
    ''' also used in headline row 12, and the heading for delays where resources are seized.
    ''' </summary>
    Public subHeading() As String = {"Entity Types that Pass Through the System", "Delays where Entities Wait", "Resources for Processes", "Attributes of Entities", "Expressions", "Possible Moves between Connected Delays", "Rules for Choosing Entities from Different Queues", "Rules for Exiting Delays", "Separating Batches", "Sequencing", "Replacing An Entity when Another Entity Passes over", "Entity Entries to Delays", "Resources for Process Delays", "Keeping and Delayed Releasing of Resources", "Data of Entities", "Data of Delays", "Data of Resources", "Miscellaneous Operations", "Tabular Data", "Graphical Representation - Location of Delays", "Simulate model up to:", "Delays where Resources are Seized:"}
    ''' <summary>
    ''' A prefix and a suffix: the first marks a value as time-dependent, and the second points to
    ''' the "Tabular Data" section listed in subHeading.
    ''' </summary>
    Public referDown() As String = {"time-dependent -", " see tabular data below"}
    ''' <summary>
    ''' Prefix with a trailing space, completed by one of the BatchAttrString entries.
    ''' </summary>
    Public preBatchAttrib As String = "the attributes of the batch are "
    ''' <summary>
    ''' Four ways a batch gets its attributes: first entity, last entity, sum or product over the
    ''' batch members.
    ''' </summary>
    Public BatchAttrString() As String = {"from the first entity", "from the last entity", "the sum of of each entity in the batch", "the product of each entity in the batch"}
    ''' <summary>
    ''' Heading and connector for a model-file read error; the second entry starts with a space so
    ''' that a line number can follow it.
    ''' </summary>
    Public readErrTxt() As String = {"Error in model file", " in line "}
    ''' <summary>
    ''' One message per RETxtSug member, in the same order and count, 53 entries numbered 0 to 52.
    ''' </summary>
    Public RETxt() As String = {"Cost should be numeric", "Delay does not follow ", "Delay does not preceed ", "No 1st delay is found", "No 2nd delay is found", "No attribute name is found", "No batching detail is found", "No condition is found", "No continuing quantity is found", "No cost data are found", "No delay name is found", "No delay names are found", "No duration is found", "No edge is found", "No entity name is found", "No exit condition is found", "No expression name is found", "No failure downtime is found", "No failure uptime is found", "No file name is found", "No intararrival file name is found", "No intararrival time is found", "No probability is found", "No proper selection rule is found", "No qualification of attribute is found", "No queue discipline is found", "No rank or condition is found", "No reason is given for delay", "No resource name is found", "No resource quantity is found", "No resources are found", "No rule description is found", "No schedule/time function name is not found", "No selection text is found", "No sequence is found", "No synchronized delays are found", "No text is found after", "No text is found before ", "No variable name is not found", "Not recognized symbol name", "Nothing found after =", "Nothing is found inside brackets", "Number(s) are expected inside brackets", "Period should be numeric", "Resource quantity should be numeric", "Run length is either not found or is not numeric", "Value after last period should be numeric", "Value for period should be numeric", "Warm-up length is either not found or is not numeric", "Number of replications is either not found or is not numeric", "Random stream section numberis either not found or is not numeric", "Incorrect line requesting random stream sections", " should be followed only by queue type delays for the stated rule"} 'RETxt: reader errors
    ''' <summary>
    ''' Index 1 is padded to 11 characters, the width of one report column, so "n.a." can fill a
    ''' cell without shifting the columns after it. Index 2 explains why the run stops when the
    ''' results file dialog is cancelled.
    ''' </summary>
    Public ReportHead() As String = {"Save Results of Simulation", "    n.a.   ", "You pressed the 'Cancel' button. Without suplying a file name the results cannot be reported and simulation is useless. Therefore, the run is aborted.", "Simulation is finished."}
    ''' <summary>
    ''' Report lines built on fixed columns of 11 characters separated by two spaces. For example,
    ''' "===========  ===========" is 11 signs, 2 spaces, then 11 more, and "Total      " is 5
    ''' letters plus 6 spaces. In the definition lines each word is padded to 13 characters, so
    ''' "time in" and "the system" line up.
    ''' </summary>
    Public ReportTxt() As String = {"Definitions", "-----------", "Ave.         =average", "sojourn      =time in     the system", "avaiab.      =how many    is           available", "n.a.         =not         applicable", "Statistics   from:      ", "to:        ", "Replication", "Pass         through      the system", "===========  ===========  ===========", "Entity type  Entries      Exits        Ave.sojourn  Ave.waiting", "-----------  -----------  -----------  -----------  -----------", "Queue        sizes", "===========  ===========", "Delays       Minimum      Maximum      Average", "-----------  -----------  -----------  -----------", "Starvation", "===========", "Delays       % starved", "-----------  -----------", "Utilizing    resources", "===========  ===========", "Resource     % utilized", "-----------  -----------", "Pass over    delays", "===========  ===========", "Delays       Entity type  Entries      Exits        Ave. delay", "-----------  -----------  -----------  -----------  -----------", "User         defined      statistics", "===========  ===========  ===========", "Statistic    Sample size  Minimum      Maximum      Average", "-----------  -----------  -----------  -----------  -----------", "User         defined      stochastic   variables", "===========  ===========  ===========  ===========", "Variable     Minimum      Maximum      Time Ave.", "-----------  -----------  -----------  -----------", "User         defined      sums", "===========  ===========  ===========", "Sum name     Value", "-----------  -----------", "Costs", "===========", "Entity       In process   In waiting", "-----------  -----------  -----------", "Resource     Per Use      Busy time    Overhead     Consumed", "-----------  -----------  -----------  -----------  -----------", "-----------  -----------", "Total      "}
    ''' <summary>
    ''' Row labels from index 5 to 15 and the cost labels from 25 onward are padded to 11
    ''' characters, such as "Maximum ql." and "cost busy t", to match the six dashed columns at
    ''' index 4. Entries 16 to 24 are not padded.
    ''' </summary>
    Public SummaryTxt() As String = {"SUMMARY", "=======", "Number of    Replics:   ", "  Object     Observation    Average     Std. dev.    Lower 95%    Upper 95%", "-----------  -----------  -----------  -----------  -----------  -----------", "Number     ", "Waitig time", "Sojourn t. ", "Maximum ql.", "Average ql.", "% starved  ", "% blocked  ", "           ", "Maximum    ", "T. average ", "antithetic ", "Type", "name", "at time", "new value", "Delay", "Resource", "Variable", "Destroyed", "entities:", "cost proc  ", "cost wait  ", "cost/use   ", "cost busy t", "cost overh ", "cost consum"}
    ''' <summary>
    ''' Uses the same padded layout as the definitions in ReportTxt to explain the "T.", "ql." and
    ''' "Std. dev." abbreviations used in SummaryTxt.
    ''' </summary>
    Public SummaryExtra() As String = {"T. or t.     =time", "ql.          =queue       length", "Std. dev.    =standrd     deviation"}
End Module
