-- Schema and seed rows of the clinic database: SQLite's dialect with SQL Server type names (the
-- SQL Server stand-in maps them to TDS types). The stand-in creates a new database from this file.
CREATE TABLE patient_payment (
  payment_id INT,
  patient_id INT,
  appointment_id INT,
  fee_profile_id INT,
  case_id INT,
  office_id INT,
  payment_dt DATETIME,
  tax_rate DECIMAL(9,4),
  create_employee_id INT,
  row_version INT,
  create_dt DATETIME,
  misc_note VARCHAR(2000) COLLATE NOCASE,
  print_note CHAR(1) COLLATE NOCASE,
  pat_payments MONEY,
  patient_membership_bill_id INT,
  pat_balance MONEY,
  refund CHAR(1) COLLATE NOCASE,
  calc_level SMALLINT,
  reversed CHAR(1) COLLATE NOCASE,
  reversal_dt DATETIME,
  membership_payment CHAR(1) COLLATE NOCASE,
  claim_generated CHAR(1) COLLATE NOCASE,
  skip_totals CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (payment_id)
);
CREATE TABLE patient_payment_detail (
  payment_id INT,
  detail_id INTEGER PRIMARY KEY AUTOINCREMENT,
  cpt_code_id INT,
  units INT,
  amt MONEY,
  total_amt MONEY,
  description VARCHAR(255) COLLATE NOCASE,
  create_employee_id INT,
  row_version INT,
  create_dt DATETIME,
  clerk_id VARCHAR(20) COLLATE NOCASE,
  receipt_no VARCHAR(20) COLLATE NOCASE,
  purchase_price MONEY,
  pat_balance MONEY,
  ins_balance MONEY,
  pat_due_amt MONEY,
  ins_due_amt MONEY,
  pat_percent DECIMAL(9,4),
  ins_percent DECIMAL(9,4),
  fixed_due_amt MONEY,
  fixed_balance MONEY,
  orig_ins_due_amt MONEY,
  patient_membership_id INT,
  account_no VARCHAR(50) COLLATE NOCASE,
  transaction_id VARCHAR(50) COLLATE NOCASE,
  approval_code VARCHAR(50) COLLATE NOCASE,
  transaction_date DATETIME,
  check_number VARCHAR(50) COLLATE NOCASE,
  ins_resp_type VARCHAR(50) COLLATE NOCASE,
  returned CHAR(1) COLLATE NOCASE,
  parent_detail_id INT,
  unused_payment_amt MONEY,
  pat_payments MONEY,
  ins_payments MONEY,
  adjust_writeoff MONEY,
  writeoff MONEY,
  original CHAR(1) COLLATE NOCASE,
  allocated_to_claim CHAR(1) COLLATE NOCASE
);
CREATE TABLE cpt_codes (
  cpt_code_id INT,
  cpt_code VARCHAR(20) COLLATE NOCASE,
  alternate_code VARCHAR(20) COLLATE NOCASE,
  description VARCHAR(255) COLLATE NOCASE,
  taxable CHAR(1) COLLATE NOCASE,
  purchase_price MONEY,
  type VARCHAR(20) COLLATE NOCASE,
  file_to_insurance CHAR(1) COLLATE NOCASE,
  group_charge CHAR(1) COLLATE NOCASE,
  status VARCHAR(20) COLLATE NOCASE,
  quantity INT,
  barcode VARCHAR(50) COLLATE NOCASE,
  billing_units VARCHAR(10) COLLATE NOCASE,
  PRIMARY KEY (cpt_code_id)
);
CREATE TABLE cpt_codes_linked (
  cpt_code_id INT,
  linked_cpt_code_id INT,
  PRIMARY KEY (cpt_code_id, linked_cpt_code_id)
);
CREATE TABLE fee_profiles (
  fee_profile_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  default_fee_profile CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (fee_profile_id)
);
CREATE TABLE fee_profiles_cpt_amt (
  fee_profile_id INT,
  cpt_code_id INT,
  fee_amt MONEY,
  plan_fee MONEY,
  patient_copay MONEY,
  PRIMARY KEY (fee_profile_id, cpt_code_id)
);
CREATE TABLE categories (
  category_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  cat_type VARCHAR(20) COLLATE NOCASE,
  sequence_no INT,
  PRIMARY KEY (category_id)
);
CREATE TABLE categories_mapping (
  category_id INT,
  mapped_id INT,
  cat_type VARCHAR(20) COLLATE NOCASE,
  sequence_no INT,
  PRIMARY KEY (category_id, mapped_id, cat_type)
);
CREATE TABLE insurance_modifiers (
  insurance_id INT,
  cpt_code_id INT,
  patient_copay MONEY,
  dont_file_to_insurance CHAR(1) COLLATE NOCASE,
  allowed_amt MONEY,
  PRIMARY KEY (insurance_id, cpt_code_id)
);
CREATE TABLE insurance_payment_distribution (
  insurance_payment_distrib_id INT,
  insurance_payment_id INT,
  claim_id INT,
  payment_id INT,
  detail_id INT,
  distrib_dt DATETIME,
  trans_amt MONEY,
  trans_code VARCHAR(30) COLLATE NOCASE,
  transfer_to VARCHAR(50) COLLATE NOCASE,
  insurance_level VARCHAR(10) COLLATE NOCASE,
  create_employee_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  create_dt DATETIME,
  orig_payment_id INT,
  orig_detail_id INT,
  cpt_code VARCHAR(20) COLLATE NOCASE,
  PRIMARY KEY (insurance_payment_distrib_id)
);
CREATE TABLE insurance_payments (
  insurance_payment_id INT,
  payment_date DATETIME,
  check_insurance_no VARCHAR(50) COLLATE NOCASE,
  PRIMARY KEY (insurance_payment_id)
);
CREATE TABLE patient_claims (
  claim_id INT,
  patient_id INT,
  pat_balance MONEY,
  ins_balance MONEY,
  status VARCHAR(20) COLLATE NOCASE,
  PRIMARY KEY (claim_id)
);
CREATE TABLE patient_claims_payments (
  claim_id INT,
  payment_id INT,
  PRIMARY KEY (claim_id, payment_id)
);
CREATE TABLE patient_deductibles (
  deductible_id INT,
  patient_id INT,
  case_id INT,
  insurance_id INT,
  payment_id INT,
  detail_id INT,
  transaction_date DATETIME,
  deductible_amt MONEY,
  orig_deductible_amt MONEY,
  create_employee_id INT,
  row_version INT,
  create_dt DATETIME,
  PRIMARY KEY (deductible_id)
);
CREATE TABLE patient_external_deductibles (
  deductible_id INT,
  patient_id INT,
  case_id INT,
  effective_dt DATETIME,
  description VARCHAR(255) COLLATE NOCASE,
  amt MONEY,
  PRIMARY KEY (deductible_id)
);
CREATE TABLE patient_membership (
  patient_membership_id INT,
  patient_id INT,
  membership_id INT,
  status VARCHAR(20) COLLATE NOCASE,
  visits_left INT,
  visits_allowed INT,
  bonus INT,
  last_payment_dt DATETIME,
  next_payment_dt DATETIME,
  start_dt DATETIME,
  include_relationships CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (patient_membership_id)
);
CREATE TABLE membership (
  membership_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  fee_profile_id INT,
  plan_fee MONEY,
  visits_allowed INT,
  bonus_given INT,
  treat_as_prepaid CHAR(1) COLLATE NOCASE,
  billed_every_period VARCHAR(20) COLLATE NOCASE,
  billed_every_no INT,
  cpt_code_id INT,
  count_by_units CHAR(1) COLLATE NOCASE,
  do_not_reset_visits_left CHAR(1) COLLATE NOCASE,
  active_when_not_paid CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (membership_id)
);
CREATE TABLE patient_membership_bill (
  patient_membership_bill_id INT,
  patient_membership_id INT,
  amt_due MONEY,
  amt_due_next MONEY,
  amt_paid MONEY,
  status VARCHAR(20) COLLATE NOCASE,
  PRIMARY KEY (patient_membership_bill_id)
);
CREATE TABLE patient_relationships (
  patient_id INT,
  relative_patient_id INT,
  PRIMARY KEY (patient_id, relative_patient_id)
);
CREATE TABLE payment_card (
  payment_card_id INTEGER PRIMARY KEY AUTOINCREMENT,
  patient_id INT,
  status VARCHAR(20) COLLATE NOCASE,
  type VARCHAR(30) COLLATE NOCASE,
  last_four_digits VARCHAR(4) COLLATE NOCASE,
  xc_account_id VARCHAR(50) COLLATE NOCASE
);
CREATE TABLE xcharge_account (
  xcharge_account_id INT,
  xc_user VARCHAR(50) COLLATE NOCASE,
  xc_password VARCHAR(50) COLLATE NOCASE,
  PRIMARY KEY (xcharge_account_id)
);
CREATE TABLE appointments (
  appointment_id INT,
  patient_id INT,
  case_id INT,
  start_dt DATETIME,
  end_dt DATETIME,
  body TEXT COLLATE NOCASE,
  subject VARCHAR(255) COLLATE NOCASE,
  properties TEXT COLLATE NOCASE,
  reminder VARCHAR(50) COLLATE NOCASE,
  visit_type_id INT,
  visit_type VARCHAR(100) COLLATE NOCASE,
  provider_id INT,
  status_id INT,
  service_type_id INT,
  payment_id INT,
  confirmed VARCHAR(20) COLLATE NOCASE,
  ext_event_id VARCHAR(100) COLLATE NOCASE,
  reminder_sent VARCHAR(20) COLLATE NOCASE,
  office_id INT,
  visit_id INT,
  PRIMARY KEY (appointment_id)
);
CREATE TABLE appointment_status (
  status_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  PRIMARY KEY (status_id)
);
CREATE TABLE service_type (
  service_type_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  PRIMARY KEY (service_type_id)
);
CREATE TABLE visit_type (
  visit_type_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  PRIMARY KEY (visit_type_id)
);
CREATE TABLE visits (
  visit_id INT,
  patient_id INT,
  case_id INT,
  visit_date DATETIME,
  appointment_id INT,
  visit_type_id INT,
  xray_desc TEXT COLLATE NOCASE,
  PRIMARY KEY (visit_id)
);
CREATE TABLE visit_biometrics (
  visit_id INT,
  kvisit_id INT,
  post_signature_image IMAGE,
  signature_text TEXT COLLATE NOCASE,
  post_treatment_signature TEXT COLLATE NOCASE,
  create_dt DATETIME,
  row_version INT,
  update_dt DATETIME,
  PRIMARY KEY (visit_id)
);
CREATE TABLE phys_exam_charges (
  charge_id INTEGER PRIMARY KEY AUTOINCREMENT,
  visit_id INT,
  cpt_code_id INT,
  item_count INT,
  icd_1 INT,
  icd_2 INT,
  icd_3 INT,
  icd_4 INT,
  provider_id INT,
  row_version INT
);
CREATE TABLE phys_exam_diagnosis (
  visit_id INT,
  diagnostic_id INT,
  sequence_no INT,
  PRIMARY KEY (visit_id, diagnostic_id)
);
CREATE TABLE phys_exam_daily_treatments_detail (
  visit_id INT,
  treatment_id INT
);
CREATE TABLE treatments (
  treatment_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  PRIMARY KEY (treatment_id)
);
CREATE TABLE diagnostic_codes (
  diagnostic_id INT,
  code VARCHAR(20) COLLATE NOCASE,
  description VARCHAR(255) COLLATE NOCASE,
  category VARCHAR(100) COLLATE NOCASE,
  external_diagnostic_id INT,
  is_icd10 CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (diagnostic_id)
);
CREATE TABLE case_type (
  case_type_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  PRIMARY KEY (case_type_id)
);
CREATE TABLE external_case_type (
  ext_case_type_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  PRIMARY KEY (ext_case_type_id)
);
CREATE TABLE external_case_type_map (
  external_case_type_id INT,
  case_type_id INT,
  PRIMARY KEY (external_case_type_id, case_type_id)
);
CREATE TABLE providers (
  provider_id INT,
  first_name VARCHAR(50) COLLATE NOCASE,
  last_name VARCHAR(50) COLLATE NOCASE,
  signature_image IMAGE,
  digital_signature_text TEXT COLLATE NOCASE,
  signature_string TEXT COLLATE NOCASE,
  sync_email VARCHAR(255) COLLATE NOCASE,
  calendar_sync CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (provider_id)
);
CREATE TABLE offices (
  office_id INT,
  name VARCHAR(100) COLLATE NOCASE,
  phone1 VARCHAR(30) COLLATE NOCASE,
  time_offset INT,
  PRIMARY KEY (office_id)
);
CREATE TABLE insurance (
  insurance_id INT,
  name VARCHAR(100) COLLATE NOCASE,
  phone1 VARCHAR(30) COLLATE NOCASE,
  PRIMARY KEY (insurance_id)
);
CREATE TABLE note_types (
  note_type_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  note_text TEXT COLLATE NOCASE,
  PRIMARY KEY (note_type_id)
);
CREATE TABLE image_type (
  image_type_id INT,
  description VARCHAR(100) COLLATE NOCASE,
  file_type VARCHAR(20) COLLATE NOCASE,
  slider_default INT,
  PRIMARY KEY (image_type_id)
);
CREATE TABLE form_groups_details (
  form_id INT,
  form_group_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  file_path VARCHAR(500) COLLATE NOCASE,
  signature_pos_x INT,
  signature_pos_y INT,
  image_type_id INT,
  display_on_summary CHAR(1) COLLATE NOCASE,
  PRIMARY KEY (form_id)
);
CREATE TABLE post_signature_settings (
  opening_instructions1 TEXT COLLATE NOCASE,
  opening_instructions2 TEXT COLLATE NOCASE,
  terms_and_agreements1 TEXT COLLATE NOCASE,
  terms_and_agreements2 TEXT COLLATE NOCASE,
  show_cpt_code CHAR(1) COLLATE NOCASE,
  post_message1 TEXT COLLATE NOCASE,
  post_message2 TEXT COLLATE NOCASE,
  post_message3 TEXT COLLATE NOCASE
);
CREATE TABLE system_settings (
  system_id INT,
  tax_rate DECIMAL(9,4),
  charges_sort_order VARCHAR(20) COLLATE NOCASE,
  scan_path VARCHAR(500) COLLATE NOCASE,
  scan_device VARCHAR(100) COLLATE NOCASE,
  scan_logging VARCHAR(10) COLLATE NOCASE,
  scan_protocol VARCHAR(10) COLLATE NOCASE,
  scan_compression VARCHAR(10) COLLATE NOCASE,
  xray_export_path VARCHAR(500) COLLATE NOCASE,
  xray_import_path VARCHAR(500) COLLATE NOCASE,
  xray_patient_file VARCHAR(255) COLLATE NOCASE,
  xray_image_type_id INT,
  xray_import_export_company VARCHAR(100) COLLATE NOCASE,
  running_quixote CHAR(1) COLLATE NOCASE,
  enable_canadian_settings CHAR(1) COLLATE NOCASE,
  enable_australian_settings CHAR(1) COLLATE NOCASE,
  xcharge_enabled CHAR(1) COLLATE NOCASE,
  xcharge_signature CHAR(1) COLLATE NOCASE,
  eclipse_enabled CHAR(1) COLLATE NOCASE,
  pmp_version CHAR(1) COLLATE NOCASE,
  scheduler_enabled CHAR(1) COLLATE NOCASE,
  insurance_billing_enabled CHAR(1) COLLATE NOCASE,
  enable_multi_office CHAR(1) COLLATE NOCASE,
  enable_check_number_capture CHAR(1) COLLATE NOCASE,
  enable_cpt_code_col_search CHAR(1) COLLATE NOCASE,
  enable_google_sync CHAR(1) COLLATE NOCASE,
  enable_post_procedure_signing CHAR(1) COLLATE NOCASE,
  auto_update_appt_payment_id CHAR(1) COLLATE NOCASE,
  display_middle_name CHAR(1) COLLATE NOCASE,
  do_not_verify_charges_on_copy CHAR(1) COLLATE NOCASE,
  do_not_warn_duplicate_trans CHAR(1) COLLATE NOCASE,
  dont_default_copay CHAR(1) COLLATE NOCASE,
  ignore_no_visit_message CHAR(1) COLLATE NOCASE,
  include_past_due_in_total_due CHAR(1) COLLATE NOCASE,
  merge_charges_from_notes CHAR(1) COLLATE NOCASE,
  zero_allowed_patient_resp CHAR(1) COLLATE NOCASE,
  allow_edit_transaction_date CHAR(1) COLLATE NOCASE,
  allow_edit_transactions_always CHAR(1) COLLATE NOCASE,
  show_payment_receipt_only CHAR(1) COLLATE NOCASE,
  show_receipt_on_payment CHAR(1) COLLATE NOCASE,
  fee_history_hide_headers CHAR(1) COLLATE NOCASE,
  fee_history_ins_detail_payment_dt CHAR(1) COLLATE NOCASE,
  fee_history_latest_case CHAR(1) COLLATE NOCASE,
  fee_history_running_balance CHAR(1) COLLATE NOCASE,
  hide_balances_in_history_headers CHAR(1) COLLATE NOCASE,
  hide_insurance_bal_in_fee_history CHAR(1) COLLATE NOCASE,
  include_ins_info_fee_history CHAR(1) COLLATE NOCASE,
  show_pat_bal_in_history_headers CHAR(1) COLLATE NOCASE,
  nickname_rule VARCHAR(20) COLLATE NOCASE,
  patient_payment_posting_order VARCHAR(20) COLLATE NOCASE,
  default_charges_category_id INT,
  misc_patient_id INT,
  debug_level INT,
  default_pen_color VARCHAR(30) COLLATE NOCASE,
  default_highlighter VARCHAR(30) COLLATE NOCASE,
  PRIMARY KEY (system_id)
);
CREATE TABLE case_alerts (
  alert_id INT,
  case_id INT,
  alert_type_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  message_text TEXT COLLATE NOCASE,
  occurs VARCHAR(30) COLLATE NOCASE,
  PRIMARY KEY (alert_id)
);
CREATE TABLE patient_alerts (
  patient_id INT,
  alert_id INT,
  alert_type_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  message_text TEXT COLLATE NOCASE,
  occurs VARCHAR(30) COLLATE NOCASE,
  status VARCHAR(20) COLLATE NOCASE,
  PRIMARY KEY (patient_id, alert_id)
);
CREATE TABLE employee_alerts (
  employee_id INT,
  alert_id INT,
  alert_type_id INT,
  description VARCHAR(255) COLLATE NOCASE,
  message_text TEXT COLLATE NOCASE,
  PRIMARY KEY (employee_id, alert_id)
);
CREATE TABLE patient_misc_notes (
  patient_id INT,
  case_id INT,
  note_id INT,
  note_dt DATETIME,
  misc_note TEXT COLLATE NOCASE,
  note_provider_id INT,
  note_type_id INT,
  PRIMARY KEY (patient_id, case_id, note_id)
);
CREATE TABLE patient_images (
  patient_id INT,
  image_id INT,
  image_type_id INT,
  sequence_no INT,
  image_dt DATETIME,
  image_path VARCHAR(500) COLLATE NOCASE,
  display_on_summary CHAR(1) COLLATE NOCASE,
  row_version INT,
  description VARCHAR(255) COLLATE NOCASE,
  signature_text TEXT COLLATE NOCASE,
  notes IMAGE,
  zoom_factor INT,
  PRIMARY KEY (patient_id, image_id)
);
CREATE TABLE patient (
  patient_id INT,
  first_name VARCHAR(50) COLLATE NOCASE,
  last_name VARCHAR(50) COLLATE NOCASE,
  middle_initial VARCHAR(5) COLLATE NOCASE,
  nick_name VARCHAR(50) COLLATE NOCASE,
  title VARCHAR(20) COLLATE NOCASE,
  sex VARCHAR(10) COLLATE NOCASE,
  date_of_birth DATETIME,
  ssn VARCHAR(20) COLLATE NOCASE,
  address_1 VARCHAR(100) COLLATE NOCASE,
  address_2 VARCHAR(100) COLLATE NOCASE,
  city VARCHAR(50) COLLATE NOCASE,
  state VARCHAR(20) COLLATE NOCASE,
  zip VARCHAR(20) COLLATE NOCASE,
  phone_1 VARCHAR(30) COLLATE NOCASE,
  mobile_phone_1 VARCHAR(30) COLLATE NOCASE,
  email_address VARCHAR(100) COLLATE NOCASE,
  general_note TEXT COLLATE NOCASE,
  phone_2 VARCHAR(255) COLLATE NOCASE,
  head_of_household CHAR(1) COLLATE NOCASE,
  deceased CHAR(1) COLLATE NOCASE,
  direct_email VARCHAR(255) COLLATE NOCASE,
  suffix VARCHAR(255) COLLATE NOCASE,
  protect_info CHAR(1) COLLATE NOCASE,
  sms_gateway VARCHAR(255) COLLATE NOCASE,
  sms_provider_id INT,
  ext_2 VARCHAR(255) COLLATE NOCASE,
  ext_1 VARCHAR(255) COLLATE NOCASE,
  official_start_dt DATETIME,
  source_id INT,
  rep_email_address VARCHAR(255) COLLATE NOCASE,
  mother_given_name VARCHAR(255) COLLATE NOCASE,
  mother_maiden_name VARCHAR(255) COLLATE NOCASE,
  language_id INT,
  ethnicity_id INT,
  external_patient_no VARCHAR(255) COLLATE NOCASE,
  scanned_id VARCHAR(255) COLLATE NOCASE,
  scenario_patient CHAR(1) COLLATE NOCASE,
  status VARCHAR(255) COLLATE NOCASE,
  license_no VARCHAR(255) COLLATE NOCASE,
  eclipse_patient_id INT,
  marital_status VARCHAR(255) COLLATE NOCASE,
  race VARCHAR(255) COLLATE NOCASE,
  external_case VARCHAR(255) COLLATE NOCASE,
  contact_pref VARCHAR(255) COLLATE NOCASE,
  never_add_vortex CHAR(1) COLLATE NOCASE,
  reminder_pref VARCHAR(10) COLLATE NOCASE,
  alert_on_checkout TEXT COLLATE NOCASE,
  alert_on_checkin TEXT COLLATE NOCASE,
  alert_on_appointment_booked TEXT COLLATE NOCASE,
  kin_relationship INT,
  kin_area_code VARCHAR(255) COLLATE NOCASE,
  kin_zip_code VARCHAR(255) COLLATE NOCASE,
  kin_state VARCHAR(255) COLLATE NOCASE,
  kin_city VARCHAR(255) COLLATE NOCASE,
  kin_local_number VARCHAR(255) COLLATE NOCASE,
  kin_country VARCHAR(255) COLLATE NOCASE,
  kin_address VARCHAR(255) COLLATE NOCASE,
  kin_last_name VARCHAR(255) COLLATE NOCASE,
  kin_first_name VARCHAR(255) COLLATE NOCASE,
  external_patient_id VARCHAR(50) COLLATE NOCASE,
  PRIMARY KEY (patient_id)
);
CREATE TABLE cases (
  case_id INT,
  patient_id INT,
  case_type_id INT,
  ext_case_type_id INT,
  case_description VARCHAR(255) COLLATE NOCASE,
  status VARCHAR(20) COLLATE NOCASE,
  insurance_id INT,
  insurance_id2 INT,
  insurance_id3 INT,
  pay_type VARCHAR(30) COLLATE NOCASE,
  insur_copay VARCHAR(20) COLLATE NOCASE,
  coverage_percent DECIMAL(9,4),
  deductible DECIMAL(18,2),
  deductible_start_dt DATETIME,
  copay_is_max_amt CHAR(1) COLLATE NOCASE,
  fee_profile_id INT,
  office_id INT,
  provider_id INT,
  start_visit_count_at INT,
  kiosk_case CHAR(1) COLLATE NOCASE,
  insur_policy_no VARCHAR(50) COLLATE NOCASE,
  insur_group_no VARCHAR(50) COLLATE NOCASE,
  insur_claim_no VARCHAR(50) COLLATE NOCASE,
  insur_name VARCHAR(100) COLLATE NOCASE,
  ins1_verification_status VARCHAR(30) COLLATE NOCASE,
  ins2_verification_status VARCHAR(30) COLLATE NOCASE,
  ins3_verification_status VARCHAR(30) COLLATE NOCASE,
  deductible2 MONEY,
  auto_place2 VARCHAR(255) COLLATE NOCASE,
  insured_type2 VARCHAR(255) COLLATE NOCASE,
  insured_id2 INT,
  insur_copay2 VARCHAR(255) COLLATE NOCASE,
  ins_thru_dt2 DATETIME,
  insur_claim_no2 VARCHAR(255) COLLATE NOCASE,
  insur_signature_dt2 DATETIME,
  insur_release_funds2 CHAR(1) COLLATE NOCASE,
  insur_accept_assignment2 CHAR(1) COLLATE NOCASE,
  insur_effective_dt2 DATETIME,
  insur_group_name2 VARCHAR(255) COLLATE NOCASE,
  insur_group_no2 VARCHAR(255) COLLATE NOCASE,
  insur_policy_no2 VARCHAR(255) COLLATE NOCASE,
  insur_rel_to_patient2 VARCHAR(255) COLLATE NOCASE,
  medicare_ins_type_code3 VARCHAR(255) COLLATE NOCASE,
  coverage_percent3 DECIMAL(18,4),
  pay_type3 VARCHAR(255) COLLATE NOCASE,
  deductible3 MONEY,
  auto_place3 VARCHAR(255) COLLATE NOCASE,
  insured_type3 VARCHAR(255) COLLATE NOCASE,
  insured_id3 INT,
  insur_copay3 VARCHAR(255) COLLATE NOCASE,
  ins_thru_dt3 DATETIME,
  insur_claim_no3 VARCHAR(255) COLLATE NOCASE,
  insur_signature_dt3 DATETIME,
  insur_release_funds3 CHAR(1) COLLATE NOCASE,
  insur_accept_assignment3 CHAR(1) COLLATE NOCASE,
  insur_effective_dt3 DATETIME,
  insur_group_name3 VARCHAR(255) COLLATE NOCASE,
  insur_group_no3 VARCHAR(255) COLLATE NOCASE,
  insur_policy_no3 VARCHAR(255) COLLATE NOCASE,
  insur_rel_to_patient3 VARCHAR(255) COLLATE NOCASE,
  insurance_id4 INT,
  coverage_percent4 DECIMAL(18,4),
  pay_type4 VARCHAR(255) COLLATE NOCASE,
  deductible4 MONEY,
  auto_place4 VARCHAR(255) COLLATE NOCASE,
  insured_type4 VARCHAR(255) COLLATE NOCASE,
  insured_id4 INT,
  insur_copay4 VARCHAR(255) COLLATE NOCASE,
  ins_thru_dt4 DATETIME,
  insur_claim_no4 VARCHAR(255) COLLATE NOCASE,
  insur_signature_dt4 DATETIME,
  insur_release_funds4 CHAR(1) COLLATE NOCASE,
  insur_accept_assignment4 CHAR(1) COLLATE NOCASE,
  insur_effective_dt4 DATETIME,
  insur_group_name4 VARCHAR(255) COLLATE NOCASE,
  insur_group_no4 VARCHAR(255) COLLATE NOCASE,
  insur_policy_no4 VARCHAR(255) COLLATE NOCASE,
  insur_rel_to_patient4 VARCHAR(255) COLLATE NOCASE,
  suspend_billing CHAR(1) COLLATE NOCASE,
  suspended_dt DATETIME,
  visits_allowed SMALLINT,
  chief_complaint TEXT COLLATE NOCASE,
  referral_id INT,
  accident_dt DATETIME,
  default_case CHAR(1) COLLATE NOCASE,
  adjuster_info TEXT COLLATE NOCASE,
  lawyer_id INT,
  referred_by_on_claim CHAR(1) COLLATE NOCASE,
  visit_count_start_dt DATETIME,
  print_referred_by CHAR(1) COLLATE NOCASE,
  transition_to VARCHAR(255) COLLATE NOCASE,
  transition_out VARCHAR(255) COLLATE NOCASE,
  transition_in VARCHAR(255) COLLATE NOCASE,
  hide_soap_opening_sentence CHAR(1) COLLATE NOCASE,
  accident_type VARCHAR(255) COLLATE NOCASE,
  auto_accident VARCHAR(3) COLLATE NOCASE,
  transition_from VARCHAR(255) COLLATE NOCASE,
  guarantor_type VARCHAR(255) COLLATE NOCASE,
  guarantor_id INT,
  medical_history_post TEXT COLLATE NOCASE,
  medical_history_pre TEXT COLLATE NOCASE,
  medical_history TEXT COLLATE NOCASE,
  accident_description_post TEXT COLLATE NOCASE,
  accident_description_pre TEXT COLLATE NOCASE,
  accident_description TEXT COLLATE NOCASE,
  prognosis TEXT COLLATE NOCASE,
  print_employer_in_header CHAR(1) COLLATE NOCASE,
  default_exam_wf_id INT,
  default_soap_wf_id INT,
  popup_contra_indications CHAR(1) COLLATE NOCASE,
  contraindications TEXT COLLATE NOCASE,
  work_activity VARCHAR(255) COLLATE NOCASE,
  job_duties TEXT COLLATE NOCASE,
  occupation VARCHAR(255) COLLATE NOCASE,
  employer_name VARCHAR(255) COLLATE NOCASE,
  eclipse_case_no INT,
  summary_image IMAGE,
  final_exam_notes TEXT COLLATE NOCASE,
  dont_sign_in_only CHAR(1) COLLATE NOCASE,
  outcome_3_every_days INT,
  outcome_2_every_days INT,
  outcome_1_every_days INT,
  outcome_3_after DATETIME,
  outcome_2_after DATETIME,
  outcome_1_after DATETIME,
  form_group_id INT,
  force_outcome_3 CHAR(1) COLLATE NOCASE,
  force_outcome_2 CHAR(1) COLLATE NOCASE,
  force_outcome_1 CHAR(1) COLLATE NOCASE,
  sign_in_only CHAR(1) COLLATE NOCASE,
  outcome_3_every VARCHAR(255) COLLATE NOCASE,
  outcome_2_every VARCHAR(255) COLLATE NOCASE,
  outcome_1_every VARCHAR(255) COLLATE NOCASE,
  outcome_3 INT,
  outcome_2 INT,
  outcome_1 INT,
  auto_place VARCHAR(255) COLLATE NOCASE,
  insured_type VARCHAR(255) COLLATE NOCASE,
  insured_id INT,
  ins_thru_dt DATETIME,
  insur_signature_dt DATETIME,
  insur_release_funds CHAR(1) COLLATE NOCASE,
  insur_accept_assignment CHAR(1) COLLATE NOCASE,
  insur_effective_dt DATETIME,
  insur_group_name VARCHAR(255) COLLATE NOCASE,
  insur_rel_to_patient VARCHAR(255) COLLATE NOCASE,
  medicare_ins_type_code2 VARCHAR(255) COLLATE NOCASE,
  coverage_percent2 DECIMAL(18,4),
  pay_type2 VARCHAR(255) COLLATE NOCASE,
  PRIMARY KEY (patient_id, case_id)
);
CREATE TABLE guarantor (
  guarantor_id INT,
  first_name VARCHAR(50) COLLATE NOCASE,
  last_name VARCHAR(50) COLLATE NOCASE,
  middle_initial VARCHAR(5) COLLATE NOCASE,
  address_1 VARCHAR(100) COLLATE NOCASE,
  address_2 VARCHAR(100) COLLATE NOCASE,
  city VARCHAR(50) COLLATE NOCASE,
  state VARCHAR(20) COLLATE NOCASE,
  zip VARCHAR(20) COLLATE NOCASE,
  phone_1 VARCHAR(30) COLLATE NOCASE,
  date_of_birth DATETIME,
  phone_2 VARCHAR(255) COLLATE NOCASE,
  email_address VARCHAR(255) COLLATE NOCASE,
  company_referral CHAR(1) COLLATE NOCASE,
  sex VARCHAR(10) COLLATE NOCASE,
  auto_place VARCHAR(255) COLLATE NOCASE,
  insur_copay VARCHAR(255) COLLATE NOCASE,
  ins_thru_dt DATETIME,
  insur_claim_no VARCHAR(255) COLLATE NOCASE,
  insur_signature_dt DATETIME,
  insur_prior_auth VARCHAR(255) COLLATE NOCASE,
  insur_release_funds CHAR(1) COLLATE NOCASE,
  insur_accept_assignment CHAR(1) COLLATE NOCASE,
  insur_effective_dt DATETIME,
  insur_group_name VARCHAR(255) COLLATE NOCASE,
  insur_group_no VARCHAR(255) COLLATE NOCASE,
  insur_policy_no VARCHAR(255) COLLATE NOCASE,
  PRIMARY KEY (guarantor_id)
);
CREATE TABLE patient_condition (
  patient_id INT,
  case_id INT,
  condition_id INT,
  start_dt DATETIME,
  end_dt DATETIME,
  onset_initial_dt DATETIME,
  other_dt DATETIME,
  unable_work_to_dt DATETIME,
  unable_work_from_dt DATETIME,
  hospital_to_dt DATETIME,
  hospital_from_dt DATETIME,
  box_19 VARCHAR(255) COLLATE NOCASE,
  onset_initial_dt_type VARCHAR(255) COLLATE NOCASE,
  other_dt_type VARCHAR(255) COLLATE NOCASE,
  condition_code VARCHAR(255) COLLATE NOCASE,
  onset_override_box14 CHAR(1) COLLATE NOCASE,
  occurence_code_1 VARCHAR(255) COLLATE NOCASE,
  occurence_dt_1 DATETIME,
  occurence_dt_2 DATETIME,
  occurence_code_2 VARCHAR(255) COLLATE NOCASE,
  occurence_dt_4 DATETIME,
  occurence_code_4 VARCHAR(255) COLLATE NOCASE,
  occurence_dt_3 DATETIME,
  occurence_code_3 VARCHAR(255) COLLATE NOCASE,
  type_of_bill_1 VARCHAR(255) COLLATE NOCASE,
  type_of_bill_2 VARCHAR(255) COLLATE NOCASE,
  admission_type VARCHAR(255) COLLATE NOCASE,
  admission_source VARCHAR(255) COLLATE NOCASE,
  admission_status VARCHAR(255) COLLATE NOCASE,
  PRIMARY KEY (patient_id, case_id, condition_id)
);
CREATE TABLE patient_prior_auth (
  patient_id INT,
  case_id INT,
  prior_auth_id INT,
  insurance_id INT,
  start_dt DATETIME,
  end_dt DATETIME,
  visits_allowed INT,
  auth_no VARCHAR(50) COLLATE NOCASE,
  allowed_amt MONEY,
  PRIMARY KEY (patient_id, case_id, prior_auth_id)
);
CREATE TABLE table_keys (
  table_name VARCHAR(64) COLLATE NOCASE,
  column_name VARCHAR(64) COLLATE NOCASE,
  next_key INT,
  PRIMARY KEY (table_name, column_name)
);
CREATE TABLE audit_trail (
  audit_id INTEGER PRIMARY KEY AUTOINCREMENT,
  screen_id INT,
  patient_id INT,
  case_id INT,
  visit_id INT,
  before_text TEXT COLLATE NOCASE,
  after_text TEXT COLLATE NOCASE,
  table_name VARCHAR(64) COLLATE NOCASE,
  description VARCHAR(255) COLLATE NOCASE,
  action CHAR(1) COLLATE NOCASE,
  employee_id INT,
  audit_dt DATETIME
);
CREATE TABLE workstation_settings (
  computer_name VARCHAR(100) COLLATE NOCASE,
  running_on_tablet_pc CHAR(1) COLLATE NOCASE,
  capture_signature_on_screen CHAR(1) COLLATE NOCASE,
  scan_device VARCHAR(100) COLLATE NOCASE,
  scan_compression VARCHAR(10) COLLATE NOCASE,
  scan_protocol VARCHAR(10) COLLATE NOCASE,
  PRIMARY KEY (computer_name)
);
CREATE TABLE calendar_sync_queue (
  queue_id INTEGER PRIMARY KEY AUTOINCREMENT,
  email VARCHAR(255) COLLATE NOCASE,
  appointment_id INT,
  ext_event_id VARCHAR(100) COLLATE NOCASE,
  action CHAR(1) COLLATE NOCASE,
  queued_dt DATETIME
);
CREATE TABLE patient_races (patient_id INT, race VARCHAR(100) COLLATE NOCASE, PRIMARY KEY (patient_id, race));
CREATE TABLE custom_questions (q_id INT PRIMARY KEY, question VARCHAR(255) COLLATE NOCASE, sort_order INT);
CREATE TABLE patient_custom_answers (patient_id INT, q_id INT, answer VARCHAR(255) COLLATE NOCASE, PRIMARY KEY (patient_id, q_id));
CREATE TABLE combobox_definitions (combobox_id INT PRIMARY KEY, sql_text VARCHAR(2000) COLLATE NOCASE);
CREATE TABLE combobox_items (combobox_id INT, item_text VARCHAR(100) COLLATE NOCASE, sort_order INT);
CREATE TABLE lawyers (lawyer_id INT PRIMARY KEY, name VARCHAR(100) COLLATE NOCASE);
CREATE TABLE workflows (workflow_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE alert_types (alert_type_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE outcomes (outcome_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE ethnicities (ethnicity_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE languages (language_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE sms_providers (sms_provider_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE, sms_gateway VARCHAR(100) COLLATE NOCASE);
CREATE TABLE form_groups (form_group_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE relationships (relationship_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);
CREATE TABLE patient_sources (source_id INT PRIMARY KEY, description VARCHAR(100) COLLATE NOCASE);

INSERT INTO system_settings (system_id, tax_rate, charges_sort_order, scan_path, scan_logging, misc_patient_id, enable_post_procedure_signing) VALUES (1, 7.25, 'Key', '/tmp/chirowrite/scans', 'N', 1, 'Y');
INSERT INTO patient (patient_id, first_name, last_name, status) VALUES (1, 'Misc', 'Walk-In', 'Active');
INSERT INTO post_signature_settings (opening_instructions1, terms_and_agreements1, show_cpt_code, post_message1)
  VALUES ('Please review the procedures below.', 'I agree that these procedures were performed today.', 'Y', 'Thank you.');
INSERT INTO xcharge_account VALUES (1, NULL, NULL);
INSERT INTO fee_profiles VALUES (1, 'Standard', 'Y');
INSERT INTO membership (membership_id, description, fee_profile_id, plan_fee, visits_allowed, bonus_given, treat_as_prepaid, billed_every_period, billed_every_no) VALUES (1, 'Monthly Care Plan', 1, 99, 4, 0, 'N', 'Month', 1);
INSERT INTO case_type VALUES (1, 'General'), (2, 'Auto Accident'), (3, 'Workers Comp');
INSERT INTO providers (provider_id, first_name, last_name) VALUES (1, 'Pat', 'Provider');
INSERT INTO offices VALUES (1, 'Main Office', NULL, 0);
INSERT INTO note_types VALUES (1, 'General', NULL);
INSERT INTO image_type VALUES (1, 'Document', 'pdf', NULL), (2, 'Photo', 'JPG', NULL);
INSERT INTO form_groups_details (form_id, form_group_id, description, file_path, image_type_id) VALUES (1, 1, 'Consent to Treatment', 'src\Database\Consent.pdf', 1);
INSERT INTO visit_type VALUES (1, 'Office Visit');
INSERT INTO appointment_status VALUES (1, 'Scheduled'), (2, 'Checked In'), (3, 'Completed');
INSERT INTO service_type VALUES (1, 'Treatment');
INSERT INTO alert_types VALUES (1, 'General');
INSERT INTO relationships VALUES (1, 'Spouse'), (2, 'Parent'), (3, 'Child'), (4, 'Other');
INSERT INTO cpt_codes (cpt_code_id, cpt_code, description, taxable, purchase_price, type, file_to_insurance, group_charge, status, quantity) VALUES
  (1, '99203', 'New patient exam', 'N', NULL, 'Billing', 'Y', 'N', 'Active', NULL),
  (2, '98940', 'Chiropractic adjustment, 1-2 regions', 'N', NULL, 'Billing', 'Y', 'N', 'Active', NULL),
  (3, '98941', 'Chiropractic adjustment, 3-4 regions', 'N', NULL, 'Billing', 'Y', 'N', 'Active', NULL),
  (4, '97140', 'Manual therapy, each 15 min', 'N', NULL, 'Billing', 'Y', 'N', 'Active', NULL),
  (5, '97110', 'Therapeutic exercise, each 15 min', 'N', NULL, 'Billing', 'Y', 'N', 'Active', NULL),
  (6, 'ADJMT', 'Adjustment with manual therapy', 'N', NULL, 'Billing', 'Y', 'Y', 'Active', NULL),
  (7, 'PILLOW', 'Cervical support pillow', 'Y', 18, 'Other', 'N', 'N', 'Active', 12);
INSERT INTO cpt_codes_linked VALUES (6, 2), (6, 4);
INSERT INTO fee_profiles_cpt_amt (fee_profile_id, cpt_code_id, fee_amt) VALUES (1, 1, 120), (1, 2, 45), (1, 3, 55), (1, 4, 40), (1, 5, 35), (1, 6, 85), (1, 7, 39.95);
INSERT INTO categories VALUES (1, 'Visits', 'CPT', 1), (2, 'Therapy', 'CPT', 2), (3, 'Products', 'CPT', 3);
INSERT INTO categories_mapping VALUES (1, 1, 'CPT', 1), (1, 2, 'CPT', 2), (1, 3, 'CPT', 3), (1, 6, 'CPT', 4), (1, 4, 'CPT', 5), (2, 4, 'CPT', 1), (2, 5, 'CPT', 2), (3, 7, 'CPT', 1);
INSERT INTO insurance VALUES (1, 'Blue Cross Blue Shield', '(800) 555-0100'), (2, 'Medicare', '(800) 555-0199');
INSERT INTO lawyers VALUES (1, 'Smith & Jones, Attorneys');
INSERT INTO workflows VALUES (1, 'Standard Exam'), (2, 'Standard SOAP Note');
INSERT INTO outcomes VALUES (1, 'Oswestry Low Back Index'), (2, 'Neck Disability Index');
INSERT INTO form_groups VALUES (1, 'New Patient');
INSERT INTO sms_providers VALUES (1, 'AT&T', 'txt.att.net'), (2, 'Verizon', 'vtext.com'), (3, 'T-Mobile', 'tmomail.net');
INSERT INTO custom_questions VALUES (1, 'How did you hear about us?', 1);
INSERT INTO ethnicities VALUES (1, 'Hispanic or Latino'), (2, 'Not Hispanic or Latino'), (3, 'Declined');
INSERT INTO languages VALUES (1, 'English'), (2, 'Spanish');
INSERT INTO patient_sources VALUES (1, 'Physician Referral'), (2, 'Friend or Family'), (3, 'Internet');

INSERT INTO combobox_items VALUES
  (1, 'Mr.', 1), (1, 'Mrs.', 2), (1, 'Ms.', 3), (1, 'Miss', 4), (1, 'Dr.', 5),
  (2, 'AL', 1), (2, 'AK', 2), (2, 'AZ', 3), (2, 'AR', 4), (2, 'CA', 5), (2, 'CO', 6), (2, 'CT', 7), (2, 'DE', 8), (2, 'DC', 9), (2, 'FL', 10), (2, 'GA', 11), (2, 'HI', 12), (2, 'ID', 13), (2, 'IL', 14), (2, 'IN', 15), (2, 'IA', 16), (2, 'KS', 17), (2, 'KY', 18), (2, 'LA', 19), (2, 'ME', 20), (2, 'MD', 21), (2, 'MA', 22), (2, 'MI', 23), (2, 'MN', 24), (2, 'MS', 25), (2, 'MO', 26), (2, 'MT', 27), (2, 'NE', 28), (2, 'NV', 29), (2, 'NH', 30), (2, 'NJ', 31), (2, 'NM', 32), (2, 'NY', 33), (2, 'NC', 34), (2, 'ND', 35), (2, 'OH', 36), (2, 'OK', 37), (2, 'OR', 38), (2, 'PA', 39), (2, 'RI', 40), (2, 'SC', 41), (2, 'SD', 42), (2, 'TN', 43), (2, 'TX', 44), (2, 'UT', 45), (2, 'VT', 46), (2, 'VA', 47), (2, 'WA', 48), (2, 'WV', 49), (2, 'WI', 50), (2, 'WY', 51),
  (82, '12', 1), (82, '13', 2), (82, '14', 3), (82, '15', 4), (82, '16', 5), (82, '41', 6), (82, '42', 7), (82, '43', 8), (82, '47', 9),
  (-9, 'White', 1), (-9, 'Black or African American', 2), (-9, 'Asian', 3), (-9, 'American Indian or Alaska Native', 4), (-9, 'Native Hawaiian or Pacific Islander', 5), (-9, 'Other', 6), (-9, 'Declined', 7),
  (-10, 'Single', 1), (-10, 'Married', 2), (-10, 'Divorced', 3), (-10, 'Widowed', 4), (-10, 'Separated', 5),
  (-11, 'Active', 1), (-11, 'InActive', 2),
  (-14, 'Full Duty', 1), (-14, 'Light Duty', 2), (-14, 'Off Work', 3), (-14, 'Not Employed', 4),
  (-29, 'Auto', 1), (-29, 'Work', 2), (-29, 'Slip and Fall', 3), (-29, 'Sports', 4), (-29, 'Other', 5),
  (-49, 'Home Phone', 1), (-49, 'Mobile Phone', 2), (-49, 'Email', 3), (-49, 'Text Message', 4), (-49, 'Mail', 5),
  (-50, 'Home', 1), (-50, 'Hospital', 2), (-50, 'Other Provider', 3),
  (-51, 'Home', 1), (-51, 'Hospital', 2), (-51, 'Other Provider', 3),
  (-54, 'Future Appointments', 1), (-54, 'Past Appointments', 2), (-54, 'All Appointments', 3),
  (-91, 'Self', 1), (-91, 'Spouse', 2), (-91, 'Child', 3), (-91, 'Other', 4),
  (-93, 'Cash', 1), (-93, 'Copay', 2), (-93, 'Copay When Over', 3), (-93, 'Payer %', 4), (-93, 'Copay + Payer %', 5), (-93, 'Payer Fixed Amount', 6),
  (-94, 'Initial Treatment Date', 1), (-94, 'Latest Visit Date', 2), (-94, 'Accident Date', 3), (-94, 'Last X-Ray Date', 4),
  (-117, 'All', 1), (-117, 'Charges Only', 2), (-117, 'Payments Only', 3), (-117, 'Patient Payments Only', 4), (-117, 'Ins Pmts After Trans', 5), (-117, 'Include Details', 6), (-117, 'Include Details(+)', 7), (-117, 'Include Ins Only', 8), (-117, 'Include Ins Only(+)', 9), (-117, 'Include Extended', 10), (-117, 'Include Extended+Details', 11), (-117, 'Within Payment', 12),
  (-121, 'Onset Date', 1), (-121, 'Initial Treatment Date', 2),
  (-124, 'Employment Related', 1), (-124, 'Auto Accident', 2), (-124, 'Other Accident', 3),
  (-125, 'Not Verified', 1), (-125, 'Verified', 2), (-125, 'Pending', 3);
INSERT INTO combobox_definitions VALUES
  (4, 'SELECT case_type_id, description FROM case_type ORDER BY description'),
  (5, 'SELECT provider_id, last_name + '', '' + first_name FROM providers ORDER BY last_name, first_name'),
  (6, 'SELECT office_id, name FROM offices ORDER BY name'),
  (7, 'SELECT insurance_id, name FROM insurance ORDER BY name'),
  (8, 'SELECT guarantor_id, last_name + '', '' + first_name FROM guarantor ORDER BY last_name, first_name'),
  (9, 'SELECT workflow_id, description FROM workflows ORDER BY description'),
  (23, 'SELECT alert_type_id, description FROM alert_types ORDER BY description'),
  (26, 'SELECT outcome_id, description FROM outcomes ORDER BY description'),
  (35, 'SELECT ethnicity_id, description FROM ethnicities ORDER BY description'),
  (36, 'SELECT language_id, description FROM languages ORDER BY description'),
  (44, 'SELECT fee_profile_id, description FROM fee_profiles ORDER BY description'),
  (45, 'SELECT note_type_id, description FROM note_types ORDER BY description'),
  (46, 'SELECT sms_provider_id, description FROM sms_providers ORDER BY description'),
  (47, 'SELECT form_group_id, description FROM form_groups ORDER BY description'),
  (54, 'SELECT relationship_id, description FROM relationships ORDER BY description'),
  (76, 'SELECT form_id, description FROM form_groups_details ORDER BY description'),
  (79, 'SELECT lawyer_id, name FROM lawyers ORDER BY name'),
  (84, 'SELECT source_id, description FROM patient_sources ORDER BY description'),
  (100, 'SELECT image_type_id, description FROM image_type ORDER BY description');
INSERT INTO combobox_definitions SELECT DISTINCT combobox_id, 'SELECT item_text, item_text FROM combobox_items WHERE combobox_id = ' || combobox_id || ' ORDER BY sort_order' FROM combobox_items;
