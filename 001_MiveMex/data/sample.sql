-- Sample exam for CCNA-Exsim.mdb (load after schema.sql). Flags are stored as 1/0.
-- 2 exams x 7 questions = QIds 1..14 (Exam1 = 1..7, Exam2 = 8..14, Final exam = 1..7);
-- learn mode (DemoQuest) = all 14. Every question type the program handles appears:
--   S: 1 7 8 13   M: 2 9 14   TL: 3   DT2: 4   SIM: 5   DT1: 6   DT3: 10   SML: 11   SIM1: 12
-- Files named here (all in the program folder, copied there by install-data.sh):
--   exhibit1.png (Q1), exhibit9.jpg (Q9), testlet3.png (Q3), dt1topology6.png (Q6),
--   sim5.con (Q5, router console configuration; it names sim5exhibit.png),
--   wap12.swf (Q12 exhibit; the Flash stand-in also shows wap12.png beside it).
-- Rows are inserted in logical order on purpose: the program reads several tables without ORDER BY.

INSERT INTO CodeInfo (Product_Code, Product_Name) VALUES ('CCNA125-0001', 'EXAMSIM');

INSERT INTO Singuser_login (User_Name) VALUES ('student');
-- candname 'admin' is the administrator whose password frmadminlogin checks (user-account management).
INSERT INTO multiuser_login (candid, candname, emailid, passwd, rempasswd) VALUES
 (1, 'admin', 'admin@example.com', 'admin', 0),
 (2, 'student', 'student@example.com', 'student1', 0);

INSERT INTO AdminConfig ("Index", ExamName, Etype, NofQues, PassPercentage, MaxScore, MaxTime, LearnMode, ExamMode,
  SimulatorMode, BeginScore, IntScore, ExpScore, Previous, Review, Exams, ExamNum, BookmarkDef, Pausetimerdef,
  TrailVersionQuests)
  VALUES (1, 'CCNA Routing and Switching-200-125', 'CCNA', 7, 70, 1000, 30, 1, 1, 1, 40, 60, 80, 1, 1, 2, '200-125', 1, 1, 14);
INSERT INTO AdminDef ("Index", ExamNameDef, EtypeDef, NofQuesDef, PassPercentageDef, MaxScoreDef, MaxTimeDef,
  LearnModeDef, ExamModeDef, SimulatorModeDef, BeginScoreDef, IntScoreDef, ExpScoreDef, PreviousDef, ReviewDef,
  ExamsDef, ExamNum, BookmarkDef, Pausetimerdef)
  VALUES (1, 'CCNA Routing and Switching-200-125', 'CCNA', 7, 70, 1000, 30, 1, 1, 1, 40, 60, 80, 1, 1, 2, '200-125', 1, 1);
INSERT INTO user_font (FontSize) VALUES (10);

INSERT INTO Categories ("Index", CatName) VALUES
 (1, 'Network Fundamentals'),
 (2, 'LAN Switching Technologies'),
 (3, 'Routing Technologies'),
 (4, 'Infrastructure Services');

INSERT INTO Questions (QId, CatInd, QName, DiffLevel, QType, ExhibitPath, Expln) VALUES
 (1, 1, 'Refer to the exhibit. Host A sends a large file to Host B. Which OSI layer splits the data into segments and provides end-to-end delivery?',
     'Easy', 'S', 'exhibit1.png', 'The transport layer (layer 4) segments the data stream and provides end-to-end delivery, with TCP adding reliability.'),
 (2, 1, 'Which two address ranges are private IPv4 ranges defined by RFC 1918? (Choose two.)',
     'Medium', 'M', 'NA', 'RFC 1918 reserves 10.0.0.0/8, 172.16.0.0/12 and 192.168.0.0/16. 100.64.0.0/10 is shared address space for carrier-grade NAT.'),
 (3, 3, 'Read the scenario and answer the questions that follow it. Use the buttons to move between the questions.',
     'Medium', 'TL', 'NA', 'R1 learns the 10.2.0.0/16 route from OSPF (AD 110) and from RIP (AD 120); the OSPF route is installed. A static default route is written 0.0.0.0 0.0.0.0 followed by the next hop.'),
 (4, 4, 'Drag each network service on the left onto the description of what it does.',
     'Medium', 'DT2', 'NA', 'DHCP assigns addresses, DNS resolves names, NTP synchronizes clocks and SNMP monitors and manages devices.'),
 (5, 3, 'Configure interface FastEthernet0/0 of the router with the address 192.168.10.1/24 and bring the interface up.',
     'Hard', 'SIM', 'NA', 'enable, configure terminal, interface fastethernet 0/0, ip address 192.168.10.1 255.255.255.0, no shutdown.'),
 (6, 1, 'Drag each device onto its place in the topology.',
     'Medium', 'DT1', 'NA', 'The router joins the LAN to the WAN, the switch connects the hosts of the LAN and the PC is an end host. A hub is not used in this topology.'),
 (7, 4, 'Which protocol assigns IPv4 addresses to hosts automatically?',
     'Easy', 'S', 'NA', 'NA'),
 (8, 3, 'What is the default administrative distance of OSPF?',
     'Easy', 'S', 'NA', 'OSPF routes have an administrative distance of 110 by default; EIGRP internal routes 90 and RIP 120.'),
 (9, 2, 'Refer to the exhibit. Which two statements about VLANs are true? (Choose two.)',
     'Medium', 'M', 'exhibit9.jpg', 'Each VLAN is a separate broadcast domain, and hosts in different VLANs need a router or layer 3 switch to communicate.'),
 (10, 1, 'Drag the OSI layer names into the boxes so that they list the three lowest layers in order: layer 1 in the first box, layer 2 in the second, layer 3 in the third. One name is not used.',
     'Medium', 'DT3', 'NA', 'Layer 1 is the physical layer, layer 2 the data link layer and layer 3 the network layer. The transport layer is layer 4.'),
 (11, 3, 'Router R2 is connected to R1 through Serial0/0/0. The output of two show commands on R2 follows; use it to answer the questions.

R2#show ip interface brief
Interface          IP-Address    OK? Method Status  Protocol
FastEthernet0/0    192.168.2.1   YES manual up      up
Serial0/0/0        10.1.1.2      YES manual up      up

R2#show ip route
Codes: C - connected, S - static, R - RIP, O - OSPF
Gateway of last resort is not set
     10.0.0.0/30 is subnetted, 1 subnets
C       10.1.1.0 is directly connected, Serial0/0/0
O    192.168.1.0/24 [110/65] via 10.1.1.1, 00:12:41, Serial0/0/0
C    192.168.2.0/24 is directly connected, FastEthernet0/0',
     'Hard', 'SML', 'NA', 'show ip interface brief shows that Serial0/0/0 has the address 10.1.1.2; show ip route shows the OSPF route to 192.168.1.0/24 and the connected network 192.168.2.0/24.'),
 (12, 4, 'Configure the wireless access point so that its network name (SSID) is CCNA-LAB. Click the Simulator button to open the access point.',
     'Medium', 'SIM1', 'wap12.swf', 'The SSID is set on the Wireless > Basic Wireless Settings page as the Network Name.'),
 (13, 2, 'Which device forwards frames inside a LAN based on the destination MAC address?',
     'Easy', 'S', 'NA', 'NA'),
 (14, 3, 'Which two routing protocols are link-state protocols? (Choose two.)',
     'Medium', 'M', 'NA', 'OSPF and IS-IS are link-state protocols. RIP is distance vector and EIGRP is an advanced distance-vector protocol.');

INSERT INTO DemoQuest (QId) VALUES (1), (2), (3), (4), (5), (6), (7), (8), (9), (10), (11), (12), (13), (14);

-- S and M options (Index 1..n without gaps; S questions have exactly one correct option).
INSERT INTO Answers (QId, "Index", Answer, CorrectAns) VALUES
 (1, 1, 'Network layer', 0), (1, 2, 'Transport layer', 1), (1, 3, 'Session layer', 0), (1, 4, 'Data link layer', 0),
 (2, 1, '10.0.0.0/8', 1), (2, 2, '172.32.0.0/12', 0), (2, 3, '192.168.0.0/16', 1), (2, 4, '100.64.0.0/10', 0),
 (7, 1, 'DNS', 0), (7, 2, 'DHCP', 1), (7, 3, 'ARP', 0), (7, 4, 'NTP', 0),
 (8, 1, '90', 0), (8, 2, '100', 0), (8, 3, '110', 1), (8, 4, '120', 0),
 (9, 1, 'Each VLAN is a separate broadcast domain.', 1),
 (9, 2, 'All VLANs share one collision and broadcast domain.', 0),
 (9, 3, 'Hosts in different VLANs need a layer 3 device to communicate.', 1),
 (9, 4, 'A VLAN can span only one switch.', 0),
 (9, 5, 'VLAN 1 cannot carry user traffic.', 0),
 (13, 1, 'Hub', 0), (13, 2, 'Switch', 1), (13, 3, 'Router', 0), (13, 4, 'Repeater', 0),
 (14, 1, 'RIP', 0), (14, 2, 'OSPF', 1), (14, 3, 'EIGRP', 0), (14, 4, 'IS-IS', 1);

-- Q3 TL: scenario with an image and two sub-questions (1 = S, 2 = M).
INSERT INTO Testlet_ScmQus (Qid, ScQues, NoofQus, ImgPath) VALUES
 (3, 'Router R1 runs OSPF and RIP. It learns the network 10.2.0.0/16 from both protocols: from OSPF through 192.168.12.2 and from RIP through 192.168.13.3. The network administrator also wants R1 to send all traffic for unknown destinations to the ISP router at 203.0.113.1, as shown in the picture.',
  2, 'testlet3.png');
INSERT INTO Testlet_ScsubQus (SubQid, SubQname, SQtype, Qid, score) VALUES
 (1, 'Which next hop does R1 use for traffic to 10.2.0.0/16?', 'S', 3, 0),
 (2, 'Which two commands configure the default route that the administrator wants? (Choose two.)', 'M', 3, 0);
INSERT INTO Testlet_ScAns (AnsId, Answer, Qid, SubQid, CorrectAns, AnsSel) VALUES
 (1, '192.168.12.2 (the OSPF route)', 3, 1, 1, 0),
 (2, '192.168.13.3 (the RIP route)', 3, 1, 0, 0),
 (3, 'Both next hops, sharing the load', 3, 1, 0, 0),
 (4, 'Neither; the route is dropped', 3, 1, 0, 0),
 (1, 'ip route 0.0.0.0 0.0.0.0 203.0.113.1', 3, 2, 1, 0),
 (2, 'ip default-network 203.0.113.1', 3, 2, 0, 0),
 (3, 'ip route 0.0.0.0 255.255.255.255 203.0.113.1', 3, 2, 0, 0),
 (4, 'ip route 0.0.0.0 0.0.0.0 203.0.113.1 1', 3, 2, 1, 0);

-- Q4 DT2: question labels (services) are dragged onto the answer boxes (descriptions); AnsSrno 1..4.
INSERT INTO DragNDrop (Qid, AnsSrno, Question, Answer, AnsCor, Quesctlvisible, Ansctlvisible, AnsSel, AnsRand) VALUES
 (4, 1, 'DHCP', 'Assigns IP addresses to hosts', 1, 1, 1, 0, 0),
 (4, 2, 'DNS', 'Resolves host names to IP addresses', 1, 1, 1, 0, 0),
 (4, 3, 'NTP', 'Synchronizes the clocks of devices', 1, 1, 1, 0, 0),
 (4, 4, 'SNMP', 'Monitors and manages network devices', 1, 1, 1, 0, 0);

-- Q5 SIM: router console configured from sim5.con; the commands the candidate must type.
-- The console transcript saved in Simures\Sim_5.txt must show each typed line after the prompt
-- DevName & CmdPmt, for example "Router(config-if)#no shutdown".
INSERT INTO Simulator_Confpath (Qid, Simuqname, Exp_Conf, Simuresfilename) VALUES
 (5, 'The router has just been installed. Using the console, configure interface FastEthernet0/0 with the IP address 192.168.10.1 and the subnet mask 255.255.255.0, and enable the interface. Click Save when you are done.',
  'sim5.con', 'NA');
INSERT INTO Simulator_commands ("Index", QId, DevName, CmdPmt, Command, Response, ResPmt, CmdVal1, CmdVal2, CmdVal3, CmdVal4, CmdTyped) VALUES
 (1, 5, 'Router', '>', 'enable', 'NA', '#', 'NA', 'NA', 'NA', 'NA', 0),
 (2, 5, 'Router', '#', 'configure terminal', 'Enter configuration commands, one per line.  End with CNTL/Z.', '(config)#', 'NA', 'NA', 'NA', 'NA', 0),
 (3, 5, 'Router', '(config)#', 'interface fastethernet 0/0', 'NA', '(config-if)#', 'NA', 'NA', 'NA', 'NA', 0),
 (4, 5, 'Router', '(config-if)#', 'ip address <ip> <mask>', 'NA', '(config-if)#', '192.168.10.1', '255.255.255.0', 'NA', 'NA', 0),
 (5, 5, 'Router', '(config-if)#', 'no shutdown', '%LINK-3-UPDOWN: Interface FastEthernet0/0, changed state to up', '(config-if)#', 'NA', 'NA', 'NA', 'NA', 0);

-- Q6 DT1: image dt1topology6.png (400x300); targets 1..3 (Dispcoranssrno = own AnsSrNo), 4 = distractor.
INSERT INTO Type1ImagePath (Qid, QName, ImgPathType1, conf_filepath) VALUES
 (6, 'Drag each device onto its place in the topology: box 1 (top left) is the device that joins the LAN to the WAN, box 2 (centre) connects the hosts of the LAN, box 3 (bottom right) is an end host. One device is not used.',
  'dt1topology6.png', 'dt1exhibit6.con');
INSERT INTO coordinates (Qid, Ctltype, CtlVisible, CtlTop, CtlLeft, CtlWidth, CtlHeight) VALUES
 (6, 'PictureBox', 1, 0, 0, 400, 300),
 (6, 'Label', 1, 30, 20, 110, 24),
 (6, 'Label', 1, 140, 145, 110, 24),
 (6, 'Label', 1, 250, 270, 110, 24);
INSERT INTO DragDropType1 (Qid, AnsSrNo, Answer, AnsCtlVisible, Dispcoranssrno, AnsSel, AnsRnd) VALUES
 (6, 1, 'Router', 1, 1, 0, 0),
 (6, 2, 'Switch', 1, 2, 0, 0),
 (6, 3, 'PC', 1, 3, 0, 0),
 (6, 4, 'Hub', 1, 0, 0, 0);

-- Q10 DT3: slot rows (Answer <> 'NA') first, AnsInd 1..3; the last row only adds a draggable text.
INSERT INTO DragNDrop1 (Qid, Question, Answer, AnsInd, AnsSel) VALUES
 (10, 'Network', 'Physical', 1, NULL),
 (10, 'Physical', 'Data Link', 2, NULL),
 (10, 'Data Link', 'Network', 3, NULL),
 (10, 'Transport', 'NA', 4, NULL);

-- Q11 SML: the simlet window (frmsimlet1) shows Questions.QName as the scenario, then the sub-questions.
INSERT INTO Simlet_Mqus (Qid, Noofqus) VALUES (11, 2);
INSERT INTO Simlet_SubQus (SubQid, SubQname, SQtype, Qid, score) VALUES
 (1, 'What is the IP address of interface Serial0/0/0 on R2?', 'S', 11, 0),
 (2, 'Which two statements about the routing table of R2 are true? (Choose two.)', 'M', 11, 0);
INSERT INTO Simlet_Ans (AnsId, Answer, Qid, SubQid, CorrectAns, AnsSel) VALUES
 (1, '10.1.1.1', 11, 1, 0, 0),
 (2, '10.1.1.2', 11, 1, 1, 0),
 (3, '192.168.1.1', 11, 1, 0, 0),
 (4, '192.168.2.1', 11, 1, 0, 0),
 (1, 'R2 learns 192.168.1.0/24 through OSPF.', 11, 2, 1, 0),
 (2, 'R2 has a static default route.', 11, 2, 0, 0),
 (3, '192.168.2.0/24 is directly connected to R2.', 11, 2, 1, 0),
 (4, 'R2 runs RIP.', 11, 2, 0, 0);

-- Q12 SIM1: wireless access point; graded on the SSID (accwireless / ssidname) against column 1.
INSERT INTO waptypeques (qid, corans, userans, qtitle, strategy) VALUES (12, 'CCNA-LAB', 'UA', 'accwireless', 'ssidname');
INSERT INTO accpoint_wireless (wireless_conf, wireless_netmode, wireless_netname, wireless_channel, wireless_broadcast,
  wireless_secmode, wireless_macfilter, hostname, wireless_secpass, qid, userstatus, AnsCor) VALUES
 ('Enable', 'Mixed', 'default', '6', 'Enable', 'Disabled', 'Disable', 'AP1', 'NA', 12, 0, 0),
 ('Enable', 'Mixed', 'CCNA-LAB', '6', 'Enable', 'Disabled', 'Disable', 'AP1', 'NA', 12, 0, 1);
INSERT INTO accpoint_macfilter (devname, clientmacaddr, macname, permit, deny, qid, userstatus, AnsCor) VALUES
 ('AP1', '00:1A:2B:3C:4D:5E', 'PC1', 'True', 'False', 12, 0, 1);
