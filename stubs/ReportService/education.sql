CREATE TABLE employee_education (employee_name TEXT, employee_personalid TEXT, employeeeducation_level TEXT,
    school_name TEXT, major TEXT, employeeeducation_endyear INTEGER, employeeeducation_city TEXT,
    department TEXT, division_name TEXT, unit_name TEXT, position_name TEXT);
INSERT INTO employee_education VALUES
    ('Ana Silva', 'E001', 'Bachelor', 'State U', 'Accounting', 2010, 'Lisbon', 'Finance', 'Corporate', 'Ledger', 'Accountant'),
    ('Ben Okafor', 'E002', 'Master', 'City College', 'Finance', 2014, 'Lagos', 'Finance', 'Corporate', 'Treasury', 'Analyst'),
    ('Chen Wei', 'E003', 'Bachelor', 'Tech Institute', 'Economics', 2016, 'Wuhan', 'Finance', 'Corporate', 'Ledger', 'Clerk'),
    ('Dana Novak', 'E004', 'Bachelor', 'State U', 'Psychology', 2012, 'Brno', 'HR', 'Support', 'Recruiting', 'Recruiter'),
    ('Eli Cohen', 'E005', 'Master', 'City College', 'Management', 2008, 'Haifa', 'HR', 'Support', 'Payroll', 'Manager'),
    ('Fay Moreau', 'E006', 'Master', 'City College', 'Law', 2018, 'Lyon', 'HR', 'Support', 'Relations', 'Advisor');
