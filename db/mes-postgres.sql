-- MES tables (PostgreSQL database "mes") read by the program's direct path
-- (stateCodeRun_API, stateinfoRun_API) and served by the MES API stand-in (stubs/mes-api).
-- Re-runnable: existing tables and their rows are kept.
SET client_min_messages = warning;

CREATE TABLE IF NOT EXISTS companies (
    id serial PRIMARY KEY,
    code text,
    name text
);

CREATE TABLE IF NOT EXISTS items (
    id serial PRIMARY KEY,
    code text,
    name text
);

CREATE TABLE IF NOT EXISTS order_sheets (
    id serial PRIMARY KEY,
    code text,
    partner_id integer REFERENCES companies (id),
    customer_id text,
    receiver_name text,
    receiver_phone_number text,
    receiver_zip_code text,
    receiver_address text
);

CREATE TABLE IF NOT EXISTS order_details (
    id serial PRIMARY KEY,
    order_sheet_id integer REFERENCES order_sheets (id),
    item_id integer REFERENCES items (id),
    deleted_at timestamp
);

CREATE TABLE IF NOT EXISTS item_outflows (
    id serial PRIMARY KEY,
    order_detail_id integer REFERENCES order_details (id),
    expected_out_count integer NOT NULL DEFAULT 0,
    state text NOT NULL DEFAULT 'registered',
    description text,
    serial_number text,
    invoice_number text,
    created_at timestamp NOT NULL DEFAULT now()
);
