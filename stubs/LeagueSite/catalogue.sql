-- The stand-in for the league web site that can't be had: the course catalogue (site /sites/courses) with made-up courses.
CREATE TABLE GALVOVIOCourses (ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY, CourseID VARCHAR(20) NOT NULL DEFAULT '',
  Name VARCHAR(100) NOT NULL DEFAULT '', City VARCHAR(100) NOT NULL DEFAULT '', State VARCHAR(20) NOT NULL DEFAULT '');
CREATE TABLE Tees (ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY, CourseID INT NOT NULL DEFAULT 0, Tee VARCHAR(50) NOT NULL DEFAULT '',
  CourseRating INT NOT NULL DEFAULT 113, SlopeRating DOUBLE NOT NULL DEFAULT 72,
  Yardages TEXT NOT NULL DEFAULT '', Handicaps TEXT NOT NULL DEFAULT '', Pars TEXT NOT NULL DEFAULT '');
INSERT INTO GALVOVIOCourses (ID, CourseID, Name, City, State) VALUES
  (1, '10001', 'Pine Hollow Links', 'Millbrook', 'OH'), (2, '10002', 'Cedar Ridge Golf Club', 'Lakeside', 'MI'),
  (3, '10003', 'Willow Creek Municipal', 'Fairview', 'PA'), (4, '10004', 'No Venue Selected To Date', '', '');
INSERT INTO Tees (CourseID, Tee, CourseRating, SlopeRating, Yardages, Handicaps, Pars) VALUES
  (1, 'White', 118, 69.8, '360-155-510-390-410-170-495-345-400-365-180-520-380-405-160-500-350-395', '7-17-3-11-1-15-5-13-9-8-18-4-12-2-16-6-14-10', '4-3-5-4-4-3-5-4-4-4-3-5-4-4-3-5-4-4'),
  (1, 'Blue', 125, 71.6, '385-175-535-410-430-190-515-365-420-385-200-545-400-425-180-520-370-415', '7-17-3-11-1-15-5-13-9-8-18-4-12-2-16-6-14-10', '4-3-5-4-4-3-5-4-4-4-3-5-4-4-3-5-4-4'),
  (2, 'Red', 112, 67.9, '330-140-470-350-370-150-455-310-360-330-150-480-340-365-140-460-320-355', '5-15-1-9-3-17-7-13-11-6-16-2-10-4-18-8-14-12', '4-3-5-4-4-3-5-4-4-4-3-5-4-4-3-5-4-4'),
  (3, 'White', 115, 68.5, '', '', ''),
  (4, 'White', 113, 72, '1-1-1-1-1-1-1-1-1-1-1-1-1-1-1-1-1-1', '1-2-3-4-5-6-7-8-9-10-11-12-13-14-15-16-17-18', '4-4-4-4-4-4-4-4-4-4-4-4-4-4-4-4-4-4');
