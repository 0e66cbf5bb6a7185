-- The rows the field app has collected for the business, the partner that the program's seed names
-- (setting FieldLabourPartner): a crop, a task and a worker, today's job with the worker's time on
-- it, and its processed cost, so the field-labour review and cost export list them on a new database.
INSERT INTO Crops (ID, Partner, Name) VALUES
    ('00000000-0000-0000-0000-0000000001c1', '00000000-0000-0000-0000-0000000000fa', 'Leeks');
INSERT INTO Tasks (ID, Partner, Name) VALUES
    ('00000000-0000-0000-0000-0000000001d1', '00000000-0000-0000-0000-0000000000fa', 'Harvesting');
INSERT INTO People (ID, Partner, ExternalNumber, FirstName, Surname) VALUES
    ('00000000-0000-0000-0000-0000000001e1', '00000000-0000-0000-0000-0000000000fa', 'F1', 'Field', 'Worker');
INSERT INTO Jobs (ID, Partner, Crop, Task, Job_Date, Time_Started, Time_Stopped, LastModifiedBy) VALUES
    ('00000000-0000-0000-0000-0000000001f1', '00000000-0000-0000-0000-0000000000fa', '00000000-0000-0000-0000-0000000001c1',
     '00000000-0000-0000-0000-0000000001d1', current_date, current_date + time '07:00', current_date + time '17:00',
     '00000000-0000-0000-0000-000000000001');
INSERT INTO Job_Details (Job, Partner, Person, TimeOn, TimeOff, BreakTime_Minutes) VALUES
    ('00000000-0000-0000-0000-0000000001f1', '00000000-0000-0000-0000-0000000000fa', '00000000-0000-0000-0000-0000000001e1',
     current_date + time '07:00', current_date + time '16:30', 30);
INSERT INTO Job_Costs (Partner, Person, Person_External_Code, Person_FullName, Job_Date, TimeOn, TimeOff, BreakTime_Minutes,
                       Task, Task_Name, Crop, Crop_Name, Minutes_Normal_Time, Minutes_Total, Pay_Rate_Normal,
                       Pay_Amount_Normal, Pay_Amount_Total) VALUES
    ('00000000-0000-0000-0000-0000000000fa', '00000000-0000-0000-0000-0000000001e1', 'F1', 'Field Worker', current_date,
     current_date + time '07:00', current_date + time '16:30', 30, '00000000-0000-0000-0000-0000000001d1', 'Harvesting',
     '00000000-0000-0000-0000-0000000001c1', 'Leeks', 540, 540, 12, 108, 108);
