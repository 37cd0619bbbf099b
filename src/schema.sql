-- The HR database: employees, salary components and the procedures the screen calls.
CREATE TABLE IF NOT EXISTS employee (
    NIK VARCHAR(20) NOT NULL PRIMARY KEY,
    employee_name VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS salary_component (
    salary_id VARCHAR(20) NOT NULL PRIMARY KEY,
    salary_name VARCHAR(100) NOT NULL
);

INSERT IGNORE INTO employee VALUES ('1001', 'Budi Santoso'), ('1002', 'Siti Aminah');
INSERT IGNORE INTO salary_component VALUES ('10004', 'Absensi'), ('10005', 'Lembur');

DELIMITER //

-- One row: jumlah is the number of employees with that NIK.
CREATE OR REPLACE PROCEDURE empEmployeeSalary_SelectEmployee(IN p_nik VARCHAR(20), IN p_criteria VARCHAR(255))
BEGIN
    SELECT COUNT(*) AS jumlah FROM employee WHERE NIK = p_nik;
END//

-- The components whose name holds p_search.
CREATE OR REPLACE PROCEDURE empSalaryComponent_Select(IN p_search VARCHAR(100), IN p_criteria VARCHAR(255))
BEGIN
    SELECT salary_id, salary_name FROM salary_component
    WHERE salary_name LIKE CONCAT('%', p_search, '%') ORDER BY salary_id;
END//

DELIMITER ;
