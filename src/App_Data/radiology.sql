CREATE TABLE IF NOT EXISTS radiology_result (
    pt_no varchar(20) NOT NULL,
    visit_no varchar(20) NOT NULL,
    visit_date date NOT NULL,
    doctor_code varchar(20) NOT NULL,
    doctor_name varchar(100) NOT NULL,
    group_name varchar(50) NOT NULL,
    investigation varchar(200) NOT NULL,
    result_text text NOT NULL
);
